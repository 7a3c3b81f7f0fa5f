' Build tool: lays the master's literal markup out by offset and writes it as the Win32 resource
' (type 10, id 101) that ASP.NET reads with ReadStringResource.
' Input: slices under marker lines "@@ <offset>", in offset order, the last marker giving the end.
Imports System.IO
Imports System.Text

Module Program

    Function Main(args As String()) As Integer
        Dim lines = File.ReadAllText(args(0)).Replace(vbCr, "").Split(vbLf)
        Dim offsets As New List(Of Integer)
        Dim texts As New List(Of StringBuilder)
        For Each line In lines
            If line.StartsWith("@@ ") Then
                offsets.Add(Integer.Parse(line.Substring(3)))
                texts.Add(New StringBuilder)
            ElseIf texts.Count > 0 Then
                texts(texts.Count - 1).Append(line).Append(vbLf)
            End If
        Next

        Dim data As New MemoryStream
        For i = 0 To offsets.Count - 2
            ' The line break before the next marker is not part of the slice.
            Dim text = texts(i).ToString()
            text = text.Substring(0, text.Length - 1)
            Dim size = offsets(i + 1) - offsets(i)
            If text.Length > size Then
                Console.Error.WriteLine("slice at " & offsets(i) & " holds " & text.Length & " bytes, more than " & size)
                Return 1
            End If
            ' Spaces after the first line break (at the start where there is none), where markup and script ignore them.
            text = text.Insert(text.IndexOf(vbLf) + 1, New String(" "c, size - text.Length))
            Dim bytes = Encoding.ASCII.GetBytes(text)
            data.Write(bytes, 0, bytes.Length)
        Next

        Using w As New BinaryWriter(File.Create(args(1)))
            w.Write(0) : w.Write(32) : w.Write(&HFFFFUS) : w.Write(0US) : w.Write(&HFFFFUS) : w.Write(0US)
            w.Write(0) : w.Write(0US) : w.Write(0US) : w.Write(0) : w.Write(0)
            w.Write(CInt(data.Length)) : w.Write(32) : w.Write(&HFFFFUS) : w.Write(10US) : w.Write(&HFFFFUS) : w.Write(101US)
            w.Write(0) : w.Write(&H30US) : w.Write(0US) : w.Write(0) : w.Write(0)
            w.Write(data.ToArray())
            w.Write(New Byte((4 - data.Length Mod 4) Mod 4 - 1) {})
        End Using
        Return 0
    End Function

End Module
