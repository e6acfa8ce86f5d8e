' Deletes a program file's companion files, and with a local copy the program file itself, picking
' the set of files from the run type in Lauftyp and from
' APPSetting.MessungMitLokalerProgrammKopie. Every target name is built from one program path by
' cutting at "PRG" or ".PRG" and appending another ending. Single and multiple runs build from
' ProgrammVerzeichnis, and pallet runs build from the selected-program label. Each deletion sits
' in its own Try with an empty Catch, so a missing, locked or protected file skips only that step
' and the rest still run. Auswahl and PPcopie are not local and keep what is written here, while
' Datei is local.
Imports PCDMIS_OI.Enumerationen
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports GTSystem
Imports PCDMIS_OI.mdlGlobaleVariablen
Imports System.Xml.Serialization
Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

    Public Sub DeletePartProgramAndFiles()
        ' dirStartbereich is never changed in this method and is only compared against the setting
        ' in each Else branch.
        Dim dirStartbereich As Boolean = True
        Try
            Dim Datei As String = ""

            ' The run type is matched as an exact string, and since there is no Case Else, any
            ' other value deletes nothing.
            Select Case Lauftyp
                Case "Einfachlauf"
                    ' Without a local copy, only the "~" and "^" siblings and the MiniRoutines
                    ' file are removed, and the program at ProgrammVerzeichnis itself stays.
                    If APPSetting.MessungMitLokalerProgrammKopie = False Then
                        Try
                            ' SetAttr to vbNormal clears read-only and similar attributes that
                            ' would make Kill fail. When the file is absent, SetAttr throws and
                            ' the empty Catch skips the delete, so no existence check is needed
                            ' for these siblings.
                            SetAttr(ProgrammVerzeichnis & "~", vbNormal)
                            Kill(ProgrammVerzeichnis & "~")
                        Catch ex As Exception

                        End Try

                        Try
                            SetAttr(ProgrammVerzeichnis & "^", vbNormal)
                            Kill(ProgrammVerzeichnis & "^")
                        Catch ex As Exception

                        End Try

                        Try
                            ' Split cuts at the first "PRG" and keeps the dot before it, so
                            ' "C:\TEILE\WELLE.PRG" gives "C:\TEILE\WELLE." and then
                            ' "C:\TEILE\WELLE.MiniRoutines.xml". The match is case-sensitive, so
                            ' with a lowercase ".prg" nothing is cut and the ending is appended
                            ' after the whole path.
                            Datei = Split(ProgrammVerzeichnis, "PRG")(0) & "MiniRoutines.xml"
                            If IO.File.Exists(Datei) Then
                                Kill(Datei)
                            End If
                        Catch ex As Exception

                        End Try
                    Else
                        ' dirStartbereich is True and this Else runs only when the setting is not
                        ' False, so this condition holds whenever it is reached.
                        If APPSetting.MessungMitLokalerProgrammKopie = dirStartbereich Then
                            Try
                                ' With a local copy, the program file at ProgrammVerzeichnis is
                                ' removed first, then its siblings.
                                SetAttr(ProgrammVerzeichnis, vbNormal)
                                Kill(ProgrammVerzeichnis)
                            Catch ex As Exception

                            End Try

                            Try
                                SetAttr(ProgrammVerzeichnis & "~", vbNormal)
                                Kill(ProgrammVerzeichnis & "~")
                            Catch ex As Exception

                            End Try

                            Try
                                SetAttr(ProgrammVerzeichnis & "^", vbNormal)
                                Kill(ProgrammVerzeichnis & "^")
                            Catch ex As Exception

                            End Try

                            Try
                                ' This uses the same cut as the MiniRoutines name:
                                ' "C:\TEILE\WELLE.PRG" becomes "C:\TEILE\WELLE.CAD", and the next
                                ' two blocks build ".cfg" and ".val" the same way.
                                Datei = Split(ProgrammVerzeichnis, "PRG")(0) & "CAD"
                                If IO.File.Exists(Datei) Then
                                    Kill(Datei)
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                Datei = Split(ProgrammVerzeichnis, "PRG")(0) & "cfg"
                                If IO.File.Exists(Datei) Then
                                    Kill(Datei)
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                Datei = Split(ProgrammVerzeichnis, "PRG")(0) & "val"
                                If IO.File.Exists(Datei) Then
                                    Kill(Datei)
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                Datei = Split(ProgrammVerzeichnis, "PRG")(0) & "MiniRoutines.xml"
                                If IO.File.Exists(Datei) Then
                                    Kill(Datei)
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                ' ToUpper makes the "PRG" cut work for a lowercase extension too,
                                ' so "C:\Teile\Welle.prg" becomes "C:\TEILE\WELLE.ce_cfg". The
                                ' changed case still finds the file on a case-insensitive file
                                ' system such as the Windows default.
                                Datei = Split(ProgrammVerzeichnis.ToUpper(), "PRG")(0) & "ce_cfg"
                                If IO.File.Exists(Datei) Then
                                    Kill(Datei)
                                End If
                            Catch ex As Exception

                            End Try

                        End If

                    End If

                ' Multiple runs remove a value file numbered by the current run instead of one
                ' shared ".val" file.
                Case "Mehrfachlauf"
                    If APPSetting.MessungMitLokalerProgrammKopie = False Then
                        Try
                            SetAttr(ProgrammVerzeichnis & "~", vbNormal)
                            Kill(ProgrammVerzeichnis & "~")
                        Catch ex As Exception

                        End Try

                        Try
                            SetAttr(ProgrammVerzeichnis & "^", vbNormal)
                            Kill(ProgrammVerzeichnis & "^")
                        Catch ex As Exception

                        End Try

                        Try
                            ' Here the cut is on ".PRG" with the dot, so the run number goes
                            ' between name and ending: with AktuellerLauf 3, "C:\TEILE\WELLE.PRG"
                            ' gives "C:\TEILE\WELLE_3.val".
                            Datei = Split(ProgrammVerzeichnis, ".PRG")(0) & "_" & AktuellerLauf & ".val"
                            If IO.File.Exists(Datei) Then
                                Kill(Datei)
                            End If
                        Catch ex As Exception

                        End Try


                    Else
                        If APPSetting.MessungMitLokalerProgrammKopie = dirStartbereich Then
                            Try
                                ' The program copy and its CAD file are removed only when
                                ' LetzterAufrufInDerListe returns True. The other files in this
                                ' branch go on every call, so calls before that leave the program
                                ' and CAD in place.
                                If LetzterAufrufInDerListe() = True Then
                                    If IO.File.Exists(ProgrammVerzeichnis) Then
                                        Kill(ProgrammVerzeichnis)
                                    End If

                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                If LetzterAufrufInDerListe() = True Then
                                    Datei = Split(ProgrammVerzeichnis, "PRG")(0) & "CAD"
                                    If IO.File.Exists(Datei) Then
                                        Kill(Datei)
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                SetAttr(ProgrammVerzeichnis & "~", vbNormal)
                                Kill(ProgrammVerzeichnis & "~")
                            Catch ex As Exception

                            End Try

                            Try
                                SetAttr(ProgrammVerzeichnis & "^", vbNormal)
                                Kill(ProgrammVerzeichnis & "^")
                            Catch ex As Exception

                            End Try


                            Try
                                Datei = Split(ProgrammVerzeichnis, "PRG")(0) & "cfg"
                                If IO.File.Exists(Datei) Then
                                    Kill(Datei)
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                ' Each call removes only the value file of the current
                                ' AktuellerLauf, and value files of other runs are left for their
                                ' own calls.
                                Datei = Split(ProgrammVerzeichnis, ".PRG")(0) & "_" & AktuellerLauf & ".val"
                                If IO.File.Exists(Datei) Then
                                    Kill(Datei)
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                Datei = Split(ProgrammVerzeichnis.ToUpper(), "PRG")(0) & "ce_cfg"
                                If IO.File.Exists(Datei) Then
                                    Kill(Datei)
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                ' Unlike the single-run branch, this cut uses the upper-cased
                                ' path, so the directory part of the name comes back in capitals.
                                Datei = Split(ProgrammVerzeichnis.ToUpper(), "PRG")(0) & "MiniRoutines.xml"
                                If IO.File.Exists(Datei) Then
                                    Kill(Datei)
                                End If
                            Catch ex As Exception

                            End Try

                        End If

                    End If
                ' Pallet runs work on underscore copies named after the program shown in
                ' lbl_AusgewaehltesProgramm rather than on ProgrammVerzeichnis.
                Case "Palettenlauf"
                    If APPSetting.MessungMitLokalerProgrammKopie = False Then
                        Try
                            ' Auswahl is not local to this method, so if reading the label fails,
                            ' the value it already held is used by the steps below.
                            Auswahl = lbl_AusgewaehltesProgramm.Text
                        Catch ex As Exception

                        End Try

                        Try
                            ' "C:\TEILE\WELLE.PRG" gives "C:\TEILE\WELLE_.PRG". This must run
                            ' before the next two blocks, which append "^" and "~" to whatever
                            ' PPcopie holds at that moment.
                            PPcopie = Split(Auswahl, ".PRG")(0) & "_.PRG"
                            If IO.File.Exists(PPcopie) Then
                                Kill(PPcopie)
                            End If
                        Catch ex As Exception

                        End Try

                        Try

                            SetAttr(PPcopie & "^", vbNormal)
                            Kill(PPcopie & "^")
                        Catch ex As Exception

                        End Try


                        Try
                            SetAttr(PPcopie & "~", vbNormal)
                            Kill(PPcopie & "~")
                        Catch ex As Exception

                        End Try

                        Try
                            ' Each following block reassigns PPcopie, so only the "^" and "~"
                            ' deletions above see the "_.PRG" name.
                            PPcopie = Split(Auswahl, ".PRG")(0) & "_.CAD"
                            If IO.File.Exists(PPcopie) Then
                                Kill(PPcopie)
                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            PPcopie = Split(Auswahl, ".PRG")(0) & "_.cfg"
                            If IO.File.Exists(PPcopie) Then
                                Kill(PPcopie)
                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            PPcopie = Split(Auswahl, ".PRG")(0) & "_.val"
                            If IO.File.Exists(PPcopie) Then
                                Kill(PPcopie)
                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            ' ToUpper covers the whole result, ending included, for example
                            ' "C:\TEILE\WELLE_.P2X".
                            PPcopie = (Split(Auswahl, ".PRG")(0) & "_.P2X").ToUpper()
                            If IO.File.Exists(PPcopie) Then
                                Kill(PPcopie)
                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            ' Gives for example "C:\TEILE\WELLE_.ce_cfg". The cut is on ".PRG"
                            ' with the dot, like the names above.
                            Datei = Split(Auswahl.ToUpper(), ".PRG")(0) & "_.ce_cfg"
                            If IO.File.Exists(Datei) Then
                                Kill(Datei)
                            End If
                        Catch ex As Exception

                        End Try

                    Else
                        If APPSetting.MessungMitLokalerProgrammKopie = dirStartbereich Then

                            Try
                                ' The label's last "\" segment is appended to ProgrammDefaultPath
                                ' with no separator added, so that setting must end in "\". With
                                ' "C:\Lokal\" and label "D:\Netz\WELLE.PRG", Auswahl becomes
                                ' "C:\Lokal\WELLE.PRG", which is deleted at once.
                                Auswahl = APPSetting.ProgrammDefaultPath & Split(lbl_AusgewaehltesProgramm.Text, "\")(Split(lbl_AusgewaehltesProgramm.Text, "\").Length - 1)
                                If IO.File.Exists(Auswahl) Then
                                    Kill(Auswahl)
                                End If
                            Catch ex As Exception

                            End Try


                            Try
                                ' Upper-casing before the ".PRG" cut lets a lowercase extension
                                ' match, giving "C:\LOKAL\WELLE_.PRG" for the example above.
                                PPcopie = Split(Auswahl.ToUpper(), ".PRG")(0) & "_.PRG"
                                If IO.File.Exists(PPcopie) Then
                                    Kill(PPcopie)
                                End If
                            Catch ex As Exception

                            End Try

                            ' PPcopie still holds the "_.PRG" name from the block above at this
                            ' point.
                            Try
                                SetAttr(PPcopie & "^", vbNormal)
                                Kill(PPcopie & "^")
                            Catch ex As Exception

                            End Try


                            Try
                                SetAttr(PPcopie & "~", vbNormal)
                                Kill(PPcopie & "~")
                            Catch ex As Exception

                            End Try


                            Try
                                ' The local branch removes both plain and underscore variants of
                                ' each companion file, for example "C:\LOKAL\WELLE.CAD" and then
                                ' "C:\LOKAL\WELLE_.CAD". The cfg and val files follow the same
                                ' pair pattern.
                                PPcopie = Split(Auswahl.ToUpper(), ".PRG")(0) & ".CAD"
                                If IO.File.Exists(PPcopie) Then
                                    Kill(PPcopie)
                                End If
                            Catch ex As Exception

                            End Try


                            Try
                                PPcopie = Split(Auswahl.ToUpper(), ".PRG")(0) & "_.CAD"
                                If IO.File.Exists(PPcopie) Then
                                    Kill(PPcopie)
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                PPcopie = Split(Auswahl.ToUpper(), ".PRG")(0) & ".cfg"
                                If IO.File.Exists(PPcopie) Then
                                    Kill(PPcopie)
                                End If
                            Catch ex As Exception

                            End Try


                            Try
                                PPcopie = Split(Auswahl.ToUpper(), ".PRG")(0) & "_.cfg"
                                If IO.File.Exists(PPcopie) Then
                                    Kill(PPcopie)
                                End If
                            Catch ex As Exception

                            End Try


                            Try
                                PPcopie = Split(Auswahl.ToUpper(), ".PRG")(0) & ".val"
                                If IO.File.Exists(PPcopie) Then
                                    Kill(PPcopie)
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                PPcopie = Split(Auswahl.ToUpper(), ".PRG")(0) & "_.val"
                                If IO.File.Exists(PPcopie) Then
                                    Kill(PPcopie)
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                PPcopie = (Split(Auswahl.ToUpper(), ".PRG")(0) & "_.P2X").ToUpper()
                                If IO.File.Exists(PPcopie) Then
                                    Kill(PPcopie)
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                ' Auswahl was already targeted above. The existence check makes
                                ' this second attempt do nothing when the first delete succeeded,
                                ' and gives a second try when it failed.
                                If IO.File.Exists(Auswahl) Then
                                    Kill(Auswahl)
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                ' The outer ToUpper also upper-cases the ending, giving
                                ' "C:\LOKAL\WELLE.CE_CFG", which names the same file on a
                                ' case-insensitive file system.
                                PPcopie = (Split(Auswahl.ToUpper(), ".PRG")(0) & ".ce_cfg").ToUpper()
                                If IO.File.Exists(PPcopie) Then
                                    Kill(PPcopie)
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                PPcopie = (Split(Auswahl.ToUpper(), ".PRG")(0) & "_.ce_cfg").ToUpper()
                                If IO.File.Exists(PPcopie) Then
                                    Kill(PPcopie)
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                PPcopie = (Split(Auswahl.ToUpper(), ".PRG")(0) & "_.MiniRoutines.xml").ToUpper()
                                If IO.File.Exists(PPcopie) Then
                                    Kill(PPcopie)
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                ' With the dot kept, this yields
                                ' "C:\LOKAL\WELLE.MINIROUTINES.XML", the same name the single-run
                                ' branch builds next to its program.
                                PPcopie = (Split(Auswahl.ToUpper(), ".PRG")(0) & ".MiniRoutines.xml").ToUpper()
                                If IO.File.Exists(PPcopie) Then
                                    Kill(PPcopie)
                                End If
                            Catch ex As Exception

                            End Try

                        End If

                    End If

            End Select
        Catch ex As Exception
            ' This is reached only when something outside the inner blocks throws. The stack trace
            ' goes to DebugdateiSchreibenUndSchliessen, and the method returns without rethrowing.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

    End Sub

End Class
