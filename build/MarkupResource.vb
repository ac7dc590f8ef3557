' Writes a .res file holding one resource (type 0xEBB, name 101, language 0): the page's literal
' markup, as ASP.NET's compiler keeps it for ReadStringResource and CreateResourceBasedLiteralControl.
Public Class WriteMarkupResource
    Inherits Microsoft.Build.Utilities.Task

    <Microsoft.Build.Framework.Required()>
    Public Property Source As String

    <Microsoft.Build.Framework.Required()>
    Public Property ResFile As String

    Public Overrides Function Execute() As Boolean
        Dim data As Byte() = System.IO.File.ReadAllBytes(Source)
        Using writer As New System.IO.BinaryWriter(System.IO.File.Create(ResFile))
            ' An empty first entry, then the header of ours: sizes, type, name, version, flags 0x30, language.
            For Each value As Integer In New Integer() {0, 32, &HFFFF, &HFFFF, 0, 0, 0, 0, data.Length, 32, &HEBBFFFF, &H65FFFF, 0, &H30, 0, 0}
                writer.Write(value)
            Next
            writer.Write(data)
            writer.Write(New Byte((4 - data.Length Mod 4) Mod 4 - 1) {})
        End Using
        Return True
    End Function
End Class
