Imports System.IO
Imports System.Text

''' <summary>
''' Build step of App.vbproj: turns the page's literal markup (src/ASP/Deathentry.aspx.literals) into a
''' .res file that holds it as Win32 resource 101 of type 0xEBB, each slot padded with spaces to the size
''' at which the page class reads it. Usage: PackLiterals SOURCE OUTPUT
''' </summary>
Module Program
    Function Main(ByVal args() As String) As Integer
        Dim data As New StringBuilder()
        For Each slot As String In File.ReadAllText(args(0)).Replace(vbCrLf, vbLf).Split({vbLf & "@@slot "}, StringSplitOptions.None).Skip(1)
            Dim numbers() As String = slot.Substring(0, slot.IndexOf(vbLf)).Split(" "c)
            Dim text As String = slot.Substring(slot.IndexOf(vbLf) + 1).Replace(vbLf, vbCrLf)
            If text.EndsWith(vbCrLf) Then text = text.Substring(0, text.Length - 2)
            Dim size As Integer = CInt(numbers(1))
            If CInt(numbers(0)) <> data.Length OrElse text.Length > size OrElse text.Any(Function(c) AscW(c) > 127) Then
                Console.Error.WriteLine(args(0) & ": error: slot " & numbers(0) & " is not at that offset, is longer than " & size & " or is not ASCII")
                Return 1
            End If
            data.Append(text.Insert(Math.Max(0, text.LastIndexOf(vbCrLf)), New String(" "c, size - text.Length)))
        Next
        Dim bytes() As Byte = Encoding.ASCII.GetBytes(data.ToString())
        ' A .res file: an empty 32-byte entry, then the resource, each named by ordinal type and ID.
        Using w As New BinaryWriter(File.Create(args(1)))
            For Each entry In {Tuple.Create(0US, 0US, New Byte() {}), Tuple.Create(&HEBBUS, 101US, bytes)}
                w.Write(CUInt(entry.Item3.Length)) : w.Write(32UI)
                w.Write(&HFFFFUS) : w.Write(entry.Item1) : w.Write(&HFFFFUS) : w.Write(entry.Item2)
                w.Write(0UI) : w.Write(0US) : w.Write(0US) : w.Write(0UI) : w.Write(0UI)
                w.Write(entry.Item3) : w.Write(New Byte((4 - entry.Item3.Length Mod 4) Mod 4 - 1) {})
            Next
        End Using
        Return 0
    End Function
End Module
