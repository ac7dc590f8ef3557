-- User groups, dashboards and each group's dashboard settings, with a few sample rows.
DROP TABLE IF EXISTS usergroup_dashboards;
DROP TABLE IF EXISTS dashboards;
DROP TABLE IF EXISTS user_groups;

CREATE TABLE user_groups (
    ug_code integer PRIMARY KEY,
    ug_name varchar(100) NOT NULL
);

CREATE TABLE dashboards (
    db_code integer PRIMARY KEY,
    dbc_displayname varchar(100) NOT NULL,
    dbc_dashboardnote varchar(400)
);

CREATE TABLE usergroup_dashboards (
    ug_code integer NOT NULL REFERENCES user_groups,
    db_code integer NOT NULL REFERENCES dashboards,
    charttype char(2) NOT NULL,
    dimension char(2) NOT NULL,
    displayorder integer,
    active boolean NOT NULL,
    PRIMARY KEY (ug_code, db_code)
);

INSERT INTO user_groups VALUES
    (1, 'Administrators'), (2, 'Pharmacists'), (3, 'Cashiers'), (4, 'Store Managers');

INSERT INTO dashboards VALUES
    (1, 'Daily Sales', 'Sales value of each day of the month'),
    (2, 'Stock Expiry', 'Items that expire within 90 days'),
    (3, 'Top Selling Items', 'The ten items sold most this month'),
    (4, 'Purchase Summary', 'Purchases of each supplier this month');

INSERT INTO usergroup_dashboards VALUES
    (1, 1, 'CO', '3D', 1, TRUE),
    (2, 2, 'PI', '3D', 1, TRUE),
    (2, 1, 'DO', '2D', 2, FALSE);
