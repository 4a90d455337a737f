' Compares the program's version with the ProduktVersion stored in the station's settings file to
' detect upgrades and downgrades. VersionsNummerAusSettingsErmitteln reads the file line by line
' as semicolon-separated records and takes the last ten characters of both versions as dates. It
' logs the direction of any change through SchreibeAenderungsProtokollEintrag, and a program older
' than the stored version also gets an error box.
Option Compare Text

Imports System.IO
Imports System.Xml.Serialization
Imports System.Drawing.Printing
Imports System.Management
Imports System.Windows.Forms
Imports System.Convert

Public Module mdl_Einstellungen

    ''' <summary>
    ''' Does nothing when settings saving is switched off, no data directory is set, or the file is
    ''' missing; an empty Filename means Stationskennung plus .config in ObsaLio_Datenverzeichnis.
    ''' </summary>
    Public Sub VersionsNummerAusSettingsErmitteln(ByVal Filename As String)
        If SettingsNichtMehrSpeichern = True Then Exit Sub
        If ObsaLio_Datenverzeichnis = "" Then Exit Sub

        If Filename = "" Then Filename = Path.Combine(ObsaLio_Datenverzeichnis, My.Settings.Stationskennung & ".config")
        If File.Exists(Filename) = False Then Exit Sub

        Dim SystemVersion As String = Right(My.Settings.ProduktVersion, 10)
        Dim SettingsVersion As String
        Dim sSchl = ";"

        Using sr As StreamReader = New StreamReader(Filename)
            While sr.Peek() > 0
                Dim searchstring As String
                searchstring = sr.ReadLine
                Dim SplitLine() As String = searchstring.Split(sSchl)

                If SplitLine.Count > 2 Then
                    ' Only a line typed System.String and named ProduktVersion counts, and a value
                    ' ending in ) is skipped. Both values must end in a date that DateTime.Parse
                    ' accepts under the current culture, or Parse throws out of this Sub.
                    If SplitLine(0) = "System.String" And SplitLine(1) = "ProduktVersion" And Right(SplitLine(2), 1) <> ")" Then
                        SettingsVersion = Right(SplitLine(2), 10)
                        Dim SystemDatum As DateTime = DateTime.Parse(SystemVersion)
                        Dim SettingsDatum As DateTime = DateTime.Parse(SettingsVersion)

                        ' A positive day difference means the running program is newer, so
                        ' NeueVersionVorhanden is raised and an UPGRADE entry is logged; equal
                        ' dates change nothing.
                        If SystemDatum.Subtract(SettingsDatum).TotalDays > 0 Then
                            NeueVersionVorhanden = True
                            SchreibeAenderungsProtokollEintrag(0, 0, 0, 0, "UPGRADE von " & SettingsVersion & " auf " & SystemVersion, "", 0)
                        ElseIf SystemDatum.Subtract(SettingsDatum).TotalDays < 0 Then
                            SchreibeAenderungsProtokollEintrag(0, 0, 0, 0, "DOWNGRADE von " & SettingsVersion & " auf " & SystemVersion, "", 0)
                            MessageBox.Show("Achtung! Sie verwenden oder verwendeten in Ihrem Kassenverbund eine neuere Programmversion. Bitte beenden Sie die Software und führen Sie ein Update durch!", "Versionsrückschritt nicht erlaubt!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ElseIf SystemDatum.Subtract(SettingsDatum).TotalDays = 0 Then
                        End If
                    End If
                End If
            End While
        End Using
    End Sub

End Module
