' Stand-in for the outside CharConvSpl character-conversion library (not available): only
' KanaSpl.JPNConvert(text, ConvMode.KANJI_to_KATA), which reads kanji (and hiragana) as katakana
' through Debian's kakasi program.
Namespace Global.CharConvSpl.JAPANESE

    Public Enum ConvMode
        KANJI_to_KATA
    End Enum

    Public Class KanaSpl
        Public Shared Function JPNConvert(ByVal text As String, ByVal mode As ConvMode) As String
            Dim psi As New System.Diagnostics.ProcessStartInfo("kakasi", "-JK -HK -i utf8 -o utf8")
            psi.UseShellExecute = False
            psi.RedirectStandardInput = True
            psi.RedirectStandardOutput = True
            psi.StandardOutputEncoding = New System.Text.UTF8Encoding(False)
            Using p As System.Diagnostics.Process = System.Diagnostics.Process.Start(psi)
                Using w As New System.IO.StreamWriter(p.StandardInput.BaseStream, New System.Text.UTF8Encoding(False))
                    w.Write(text)
                End Using
                Dim result As String = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                Return result.TrimEnd(ControlChars.Cr, ControlChars.Lf)
            End Using
        End Function
    End Class

End Namespace
