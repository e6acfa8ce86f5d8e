''' <summary>
''' Gathers the main form's named controls and shared settings into one object list and hands it to
''' add-on classes at fixed access points, showing add-on errors in a message box. RunAddOns builds
''' the list, calls DoToAllControls to walk the control tree, then picks an add-on class by the
''' access-point string and calls its Main once per non-empty entry of a pipe-separated list. Both
''' lists are module fields, and ListOfControlObjects must be reset before a walk, or entries from
''' earlier walks stay in it. ShowAddOnsInsideOfDGV fills a grid from the same pipe-separated
''' format.
''' </summary>
Module mdlAddOnsAccessPoints
    ''' <summary>
    ''' Argument list for AddOn.Main. It is rebuilt at the start of each run and replaced with an
    ''' empty list at the end.
    ''' </summary>
    Dim LocListOfObjects As New List(Of Object)

    ''' <summary>
    ''' Filled by DoToAllControls across all of its recursive calls. It is never cleared there, so
    ''' each walk appends to whatever the list already holds.
    ''' </summary>
    Dim ListOfControlObjects As New List(Of Object)

    ''' <summary>
    ''' --- Sub runs function to show the AddOns Types inside of Datagrid
    ''' </summary>
    Private Function ShowAddOnsInsideOfDGV(MyDataGridView As DataGridView, AddOnsString As String,
                                           UseAddOn As Boolean) As Object


        Try
            With MyDataGridView
                .Rows.Clear()
                .BackgroundColor = FrmEinstellungen.BackColor
                Dim ListAddOnType As String() = Split(AddOnsString, "|")

                For i As Integer = 0 To ListAddOnType.Length - 1
                    ' Empty pieces are skipped, so "A||B|" gives two rows headed 1 and 2 that hold
                    ' A and B. The header is the row count right after the add.
                    If Not ListAddOnType(i) = "" And Not IsNothing(ListAddOnType(i)) Then
                        .Rows.Add()
                        .Rows(.Rows.Count - 1).HeaderCell.Value = .Rows.Count.ToString
                        .Rows(.Rows.Count - 1).Cells(0).Value = ListAddOnType(i)
                    End If
                Next

                ' With UseAddOn False the grid still lists the entries, but the user cannot
                ' interact with it.
                .Enabled = UseAddOn

                .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                .ClearSelection()

            End With

            ' Returns a boxed True on success. After a logged exception it returns False, and the
            ' grid may then be only partly filled.
            Return True

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Walks the tree depth-first and adds each named control after its own descendants. It also
    ''' adds the named top-level items of strips. m_Control itself is not added. The recursive calls
    ''' need no return value because everything goes into the shared ListOfControlObjects. The
    ''' caller gets that same list instance back, or a new empty list if an exception occurs.
    ''' </summary>
    Public Function DoToAllControls(m_Control As Control) As List(Of Object)
        Try
            For Each cntrl As Control In m_Control.Controls

                If cntrl.Controls.Count > 0 Then
                    DoToAllControls(cntrl)
                End If

                ' GetType.Equals matches the exact type only, so classes derived from ToolStrip
                ' are not searched here. Only top-level items are taken, not the items in their
                ' drop-downs.
                If cntrl.GetType.Equals(GetType(ToolStrip)) Then
                    For Each bt As ToolStripItem In DirectCast(cntrl, ToolStrip).Items
                        If Not bt.Name = "" Then
                            ListOfControlObjects.Add(bt)
                        End If
                    Next
                End If

                If cntrl.GetType.Equals(GetType(MenuStrip)) Then
                    For Each bt As ToolStripItem In DirectCast(cntrl, MenuStrip).Items
                        If Not bt.Name = "" Then
                            ListOfControlObjects.Add(bt)
                        End If
                    Next
                End If


                ' Unnamed controls are still searched for children but are not added themselves.
                If Not cntrl.Name = "" Then
                    ListOfControlObjects.Add(cntrl)
                End If
            Next

            Return ListOfControlObjects

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

        Return New List(Of Object)

    End Function

    ''' <summary>
    ''' --- Will run the AddOns on Acess Points
    ''' </summary>
    ''' <param name="UseAddOns_ListOfUsedMethod"> --- string to save and get load the list of used method for one acess point</param>
    ''' <param name="CommentFuerMSGBOXAcsessPlace">--- string inneed for message box</param>
    ''' <param name="AddOnType"> --- Select the AddOn type</param>
    ''' <returns>True if addOns have successfully runned</returns>
    Public Function RunAddOns(UseAddOns_Use As Boolean, UseAddOns_ListOfUsedMethod As String,
                              CommentFuerMSGBOXAcsessPlace As String, AddOnType As String) As Boolean


        ' Set to each entry of the method list before the add-on runs. The entry itself is not
        ' passed to Main.
        Dim Analyse_4_MethodName As String = Nothing


        Try

            ' First step is check if AddOns should be used
            If UseAddOns_Use = True Then

                'Add objects to add on variables
                LocListOfObjects = New List(Of Object)
                ' Reset before DoToAllControls so the walk starts from an empty list instead of
                ' appending to the previous run's controls.
                ListOfControlObjects = New List(Of Object)

                ' Order matters, because Main receives a positional list: 0 the settings folder, 1
                ' the main form, 2 APPSetting, 3 Languege.Menu, 4 the control list. Adding or
                ' reordering entries shifts what each index holds.
                LocListOfObjects.Add(APPSetting.FolderAlleUserEinstellungen)

                Dim TempFormHaupt As New Form
                TempFormHaupt = FrmHaupt
                LocListOfObjects.Add(TempFormHaupt)

                LocListOfObjects.Add(APPSetting)

                LocListOfObjects.Add(Languege.Menu)

                Dim TempListOfControlObjects As New List(Of Object)
                TempListOfControlObjects = DoToAllControls(TempFormHaupt)
                ' A timer is a component and not part of any Controls collection, so the walk
                ' cannot find it. The timer and this menu item are therefore appended explicitly
                ' after the walk.
                TempListOfControlObjects.Add(FrmHaupt.TimerCopyBarcodeFromFile)
                TempListOfControlObjects.Add(FrmHaupt.MenuStartMessungErneut)

                LocListOfObjects.Add(TempListOfControlObjects)


                ' What kind of AddOns should be run ?
                Select Case AddOnType

                    ' Each case creates its own add-on class and is chosen only when AddOnType
                    ' matches this literal string. An AddOnType with no matching case runs
                    ' nothing, and the function still returns True.
                    Case "On start of Operator Interface"
                        Dim AddOn As New PCDOIAddOn_OnStartOfOperatorInterface.AddOnsClass


                        ' The add-on's Main is called once for each non-empty entry, each time
                        ' with the same list, so "X|Y|" means two calls.
                        Dim xliste As String() = Split(UseAddOns_ListOfUsedMethod, "|")

                        For i As Integer = 0 To xliste.Length - 1
                            If Not xliste(i) = "" And Not IsNothing(xliste(i)) Then
                                Analyse_4_MethodName = xliste(i).ToString

                                Try
                                    ' A failing call is reported through AddOnException, and the
                                    ' loop goes on with the next entry.
                                    AddOn.Main(LocListOfObjects)

                                Catch ex As Exception
                                    AddOnException(ex, AddOnType)
                                End Try


                            End If
                        Next



                    Case "After Part Program Was Open"
                        Dim AddOn As New PCDOIAddOn_AfterPartProgramWasOpen.AddOnsClass

                        Dim xliste As String() = Split(UseAddOns_ListOfUsedMethod, "|")

                        For i As Integer = 0 To xliste.Length - 1
                            If Not xliste(i) = "" And Not IsNothing(xliste(i)) Then
                                Analyse_4_MethodName = xliste(i).ToString

                                Try
                                    AddOn.Main(LocListOfObjects)

                                Catch ex As Exception
                                    AddOnException(ex, AddOnType)
                                End Try


                            End If
                        Next

                    Case "After creating file for Settings by pallet run"
                        Dim AddOn As New PCDOIAddOn_AfterCreatingFileForSettingsByPalletRun.AddOnsClass

                        Dim xliste As String() = Split(UseAddOns_ListOfUsedMethod, "|")

                        For i As Integer = 0 To xliste.Length - 1
                            If Not xliste(i) = "" And Not IsNothing(xliste(i)) Then
                                Analyse_4_MethodName = xliste(i).ToString

                                Try
                                    AddOn.Main(LocListOfObjects)

                                Catch ex As Exception
                                    AddOnException(ex, AddOnType)
                                End Try


                            End If
                        Next

                    Case "Before start part program"
                        Dim AddOn As New PCDOIAddOn_BeforeProgramStart.AddOnsClass


                        Dim xliste As String() = Split(UseAddOns_ListOfUsedMethod, "|")

                        For i As Integer = 0 To xliste.Length - 1
                            If Not xliste(i) = "" And Not IsNothing(xliste(i)) Then
                                Analyse_4_MethodName = xliste(i).ToString

                                Try
                                    AddOn.Main(LocListOfObjects)

                                Catch ex As Exception
                                    AddOnException(ex, AddOnType)
                                End Try
                            End If
                        Next

                    Case "Before closing part program"
                        Dim AddOn As New PCDOIAddOn_BeforeClosingPartProgram.AddOnsClass

                        Dim xliste As String() = Split(UseAddOns_ListOfUsedMethod, "|")

                        For i As Integer = 0 To xliste.Length - 1
                            If Not xliste(i) = "" And Not IsNothing(xliste(i)) Then
                                Analyse_4_MethodName = xliste(i).ToString

                                Try
                                    AddOn.Main(LocListOfObjects)

                                Catch ex As Exception
                                    AddOnException(ex, AddOnType)
                                End Try
                            End If
                        Next

                    Case "After closing part program"
                        Dim AddOn As New PCDOIAddOn_AfterClosingPartProgram.AddOnsClass

                        Dim xliste As String() = Split(UseAddOns_ListOfUsedMethod, "|")

                        For i As Integer = 0 To xliste.Length - 1
                            If Not xliste(i) = "" And Not IsNothing(xliste(i)) Then
                                Analyse_4_MethodName = xliste(i).ToString

                                Try
                                    AddOn.Main(LocListOfObjects)

                                Catch ex As Exception
                                    AddOnException(ex, AddOnType)
                                End Try
                            End If
                        Next

                    Case "After received data from barcode reader"
                        Dim AddOn As New PCDOIAddOn_AfterReceivedDataFromBarCodeReader.AddOnsClass

                        Dim xliste As String() = Split(UseAddOns_ListOfUsedMethod, "|")

                        For i As Integer = 0 To xliste.Length - 1
                            If Not xliste(i) = "" And Not IsNothing(xliste(i)) Then
                                Analyse_4_MethodName = xliste(i).ToString

                                Try
                                    AddOn.Main(LocListOfObjects)

                                Catch ex As Exception
                                    AddOnException(ex, AddOnType)
                                End Try
                            End If
                        Next

                    Case "After received data from barcode reader for the text box"
                        Dim AddOn As New PCDOIAddOn_AfterReceivedDataFromBarCodeReaderByTextbox.AddOnsClass

                        Dim xliste As String() = Split(UseAddOns_ListOfUsedMethod, "|")

                        For i As Integer = 0 To xliste.Length - 1
                            If Not xliste(i) = "" And Not IsNothing(xliste(i)) Then
                                Analyse_4_MethodName = xliste(i).ToString

                                Try
                                    AddOn.Main(LocListOfObjects)

                                Catch ex As Exception
                                    AddOnException(ex, AddOnType)
                                End Try
                            End If
                        Next

                    Case "After closing of picture form"
                        Dim AddOn As New PCDOIAddOn_AfterClosingOfPictureForm.AddOnsClass


                        Dim xliste As String() = Split(UseAddOns_ListOfUsedMethod, "|")

                        For i As Integer = 0 To xliste.Length - 1
                            If Not xliste(i) = "" And Not IsNothing(xliste(i)) Then
                                Analyse_4_MethodName = xliste(i).ToString

                                Try
                                    AddOn.Main(LocListOfObjects)

                                Catch ex As Exception
                                    AddOnException(ex, AddOnType)
                                End Try


                            End If
                        Next


                End Select


            End If

            'Clear LocListOfObjects
            LocListOfObjects = New List(Of Object)


            ' Also True when add-ons are switched off or an add-on threw, since those errors are
            ' caught per call. False only when a step outside the per-call handlers fails, such as
            ' building the argument list.
            Return True

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try

        Return False

    End Function

    ''' <summary>
    ''' --- If an exception is raised in running the AddOns
    ''' </summary>
    ''' <param name="ex">catched exception</param>
    ''' <param name="AddOnType">AddOn Type</param>
    Public Sub AddOnException(ex As Exception, AddOnType As String)

        ' Minimizes the main form while the message is open, then restores the state saved in X.
        Dim X = FrmHaupt.WindowState
        FrmHaupt.WindowState = FormWindowState.Minimized

        ' A temporary top-most owner keeps the box in front, and Using disposes of it once OK is
        ' pressed.
        Using OwnerForm As New Form With {.TopMost = True}
            ' The caption is the product name and version. The text is the exception message
            ' followed by the access-point string.
            MessageBox.Show(OwnerForm, ex.Message & vbNewLine & vbNewLine & "AddOn Type: " & AddOnType, Application.ProductName & " " & Application.ProductVersion, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Using

        FrmHaupt.WindowState = X

    End Sub

End Module
