' A replacement for the converter cfgforsf.exe (Cfg For Soundfont), which this machine lacks.
' Called as "cfgforsf -c- IN.sf2 OUT.cfg", it reads the preset headers of the SoundFont 2 file IN
' and writes OUT as a TiMidity++ configuration in Shift-JIS: a "bank N" line for each melodic
' bank ("drumset N" for bank 128) and under it a line "PRESET %font "IN" BANK PRESET" a preset.
Imports System.IO
Imports System.Text

Module Cfgforsf
    Function Main(ByVal args() As String) As Integer
        Dim files() As String = args.Where(Function(a) Not a.StartsWith("-")).ToArray()
        If files.Length <> 2 Then
            Console.Error.WriteLine("usage: cfgforsf -c- IN.sf2 OUT.cfg")
            Return 2
        End If
        Dim presets As List(Of Integer())
        Try
            presets = ReadPresets(files(0))
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is InvalidDataException
            Console.Error.WriteLine(files(0) & ": " & ex.Message)
            Return 1
        End Try
        Dim lines As New List(Of String)
        Dim header As String = Nothing
        For Each p As Integer() In presets.OrderBy(Function(x) x(0)).ThenBy(Function(x) x(1))
            Dim h As String = If(p(0) = 128, "drumset " & p(1), "bank " & p(0))
            If h <> header Then lines.Add(h)
            header = h
            lines.Add(p(1) & " %font """ & files(0) & """ " & p(0) & " " & p(1))
        Next
        File.WriteAllLines(files(1), lines, Encoding.GetEncoding(932))
        Return 0
    End Function

    ' Returns {bank, preset} for each 38-byte record of the "phdr" chunk in the "pdta" list,
    ' leaving out the terminal record.
    Private Function ReadPresets(ByVal path As String) As List(Of Integer())
        Using r As New BinaryReader(File.OpenRead(path), Encoding.ASCII)
            Dim riff As String = FourCC(r)
            r.ReadUInt32()
            If riff <> "RIFF" OrElse FourCC(r) <> "sfbk" Then
                Throw New InvalidDataException("not a SoundFont 2 file")
            End If
            Do While r.BaseStream.Position + 8 <= r.BaseStream.Length
                Dim id As String = FourCC(r)
                Dim size As Long = r.ReadUInt32()
                If id = "LIST" AndAlso FourCC(r) = "pdta" Then Continue Do
                If id = "phdr" Then
                    Dim presets As New List(Of Integer())
                    For i As Integer = 1 To CInt(size \ 38) - 1
                        r.ReadBytes(20)
                        Dim preset As Integer = r.ReadUInt16()
                        presets.Add({r.ReadUInt16(), preset})
                        r.ReadBytes(14)
                    Next
                    Return presets
                End If
                r.BaseStream.Seek(If(id = "LIST", size - 4, size + size Mod 2), SeekOrigin.Current)
            Loop
        End Using
        Throw New InvalidDataException("no preset headers")
    End Function

    Private Function FourCC(ByVal r As BinaryReader) As String
        Return Encoding.ASCII.GetString(r.ReadBytes(4))
    End Function
End Module
