' Keeps an editable list of doctors in a repeater whose footer row serves as the input line. Each
' command rebuilds a DataTable from the hidden fields in the rendered rows, so those fields are
' the only store of the list between postbacks. The hdRptDoctorEdit flag links two commands: Edit
' copies a row into the footer and sets it to "E", and the next AddRow then overwrites that row
' instead of appending and resets the flag to "0". Delete renumbers the remaining rows and Clear
' empties the footer, and any exception is logged rather than rethrown.
Imports System.Web.Services
Imports System.Web.Script.Services
Imports System.Web.Script.Serialization
Imports System.Web.UI.WebControls
Imports System.IO

Partial Class IP_BirthEntry
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    ''' <summary>
    ''' When its value is "E", AddRow and Edit call btnDisableRptrControls_Click and
    ''' disablePatientDetails before doing their own work.
    ''' </summary>
    Protected WithEvents hfMode As Global.System.Web.UI.WebControls.HiddenField
    ''' <summary>
    ''' Holds "E" after an Edit and "0" after AddRow consumes it or Clear resets it.
    ''' </summary>
    Protected WithEvents hdRptDoctorEdit As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents rptDOctor As Global.System.Web.UI.WebControls.Repeater

    ''' <summary>
    ''' Handles the AddRow, Edit, Delete and Clear commands; any other command name does nothing.
    ''' </summary>
    Protected Sub rptDOctor_ItemCommand(source As Object, e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles rptDOctor.ItemCommand
        Try
            Dim dtnew = New DataTable
            Dim dtrNew As DataRow
            Dim intSlno As Integer = 0
            Dim intDocSlnoExist As Integer = 0
            Dim intRow As Integer
            ' Every column is untyped, so Slno is stored as text, which is why the Select filters
            ' below quote it.
            dtnew.Columns.Add("Slno")
            dtnew.Columns.Add("DOC_NAME")
            dtnew.Columns.Add("DO_CODE")
            dtnew.Columns.Add("DO_CODE_Old")
            If e.CommandName = "AddRow" Then
                If hfMode.Value = "E" Then
                    btnDisableRptrControls_Click(source, e)
                    disablePatientDetails()
                End If
                ' The footer is reached as the repeater's last child control, whose first child
                ' holds the footer inputs.
                With rptDOctor.Controls(rptDOctor.Controls.Count - 1).Controls(0)
                    If CType(.FindControl("txtFooterDoctor"), TextBox).Text = "" Then
                        _genFunc.RunScript(Me, "ShowError('Warning','Please select doctor name');", False)
                        CType(.FindControl("txtFooterDoctor"), TextBox).Focus()
                        Exit Sub
                    End If
                End With
                With rptDOctor
                    ' Numbering restarts at 1 on every rebuild, so Slno always matches the row's
                    ' position and any gaps left by earlier deletes are closed.
                    For intRow = 0 To rptDOctor.Items.Count - 1
                        dtrNew = dtnew.NewRow()
                        intSlno = intSlno + 1
                        dtrNew("Slno") = intSlno
                        dtrNew("DOC_NAME") = CType(.Items(intRow).FindControl("hidDocName"), HtmlControls.HtmlInputHidden).Value
                        dtrNew("DO_CODE") = CType(.Items(intRow).FindControl("hidDocCode"), HtmlControls.HtmlInputHidden).Value
                        dtrNew("DO_CODE_Old") = CType(.Items(intRow).FindControl("hdDocOldCode"), HiddenField).Value
                        dtnew.Rows.Add(dtrNew)
                    Next
                End With
                With rptDOctor.Controls(rptDOctor.Controls.Count - 1).Controls(0)
                    dtrNew = dtnew.NewRow()
                    intSlno = intSlno + 1
                    ' Example: with two rows listed, footer Slno "2" and the flag "E", row 2 is
                    ' overwritten in place; with the flag "0" a new row with Slno 3 is appended.
                    If dtnew.Select("Slno='" & CType(.FindControl("txtDoctorSlno"), TextBox).Text & "'").Count <> 0 And hdRptDoctorEdit.Value = "E" Then
                        hdRptDoctorEdit.Value = "0"
                        intDocSlnoExist = 1
                        ' The row returned by Select already belongs to the table, so the
                        ' assignments below update it in place and it must not be added again.
                        dtrNew = dtnew.Select("Slno='" & CType(.FindControl("txtDoctorSlno"), TextBox).Text & "'").FirstOrDefault
                    Else
                        dtrNew("Slno") = intSlno
                    End If
                    dtrNew("DOC_NAME") = CType(.FindControl("txtFooterDoctor"), TextBox).Text
                    dtrNew("DO_CODE") = CType(.FindControl("hdndocode"), HiddenField).Value
                    dtrNew("DO_CODE_Old") = CType(.FindControl("hdnFooterOldDocCode"), HiddenField).Value
                    If intDocSlnoExist <> 1 Then
                        dtnew.Rows.Add(dtrNew)
                    End If
                End With
                ' Rebinding from the rebuilt table is what makes the addition or edit visible;
                ' nothing else stores the list.
                dtnew.AcceptChanges()
                rptDOctor.DataSource = dtnew
                rptDOctor.DataBind()
            End If
            If e.CommandName = "Edit" Then
                hdRptDoctorEdit.Value = "E"
                If hfMode.Value = "E" Then
                    btnDisableRptrControls_Click(source, e)
                    disablePatientDetails()
                End If
                With rptDOctor
                    dtnew.Clear()
                    For intRow = 0 To rptDOctor.Items.Count - 1
                        ' CommandArgument is matched against each row's hidden Slno, and the
                        ' matching row's values are copied into the footer. The repeater is not
                        ' rebound, so the list stays unchanged until AddRow.
                        If e.CommandArgument = CType(.Items(intRow).FindControl("hdDoctorSlNo"), HiddenField).Value Then
                            With rptDOctor.Controls(rptDOctor.Controls.Count - 1).Controls(0)
                                CType(.FindControl("txtDoctorSlno"), TextBox).Text = CType(rptDOctor.Items(intRow).FindControl("hdDoctorSlNo"), HiddenField).Value
                                CType(.FindControl("txtFooterDoctor"), TextBox).Text = CType(rptDOctor.Items(intRow).FindControl("hidDocName"), HtmlControls.HtmlInputHidden).Value
                                CType(.FindControl("hdndocode"), HiddenField).Value = CType(rptDOctor.Items(intRow).FindControl("hidDocCode"), HtmlControls.HtmlInputHidden).Value
                                CType(.FindControl("hdnFooterOldDocCode"), HiddenField).Value = CType(rptDOctor.Items(intRow).FindControl("hdDocOldCode"), HiddenField).Value
                            End With
                        End If
                    Next
                End With
            End If
            If e.CommandName = "Delete" Then
                With rptDOctor
                    dtnew.Clear()
                    For intRow = 0 To rptDOctor.Items.Count - 1
                        ' Every row except the one whose Slno matches is copied. Example: deleting
                        ' Slno 2 from rows 1, 2, 3 leaves two rows renumbered 1 and 2.
                        If e.CommandArgument <> CType(.Items(intRow).FindControl("hdDoctorSlNo"), HiddenField).Value Then
                            dtrNew = dtnew.NewRow()
                            intSlno = intSlno + 1
                            dtrNew("Slno") = intSlno
                            dtrNew("DOC_NAME") = CType(.Items(intRow).FindControl("hidDocName"), HtmlControls.HtmlInputHidden).Value
                            dtrNew("DO_CODE") = CType(.Items(intRow).FindControl("hidDocCode"), HtmlControls.HtmlInputHidden).Value
                            dtrNew("DO_CODE_Old") = CType(.Items(intRow).FindControl("hdDocOldCode"), HiddenField).Value
                            dtnew.Rows.Add(dtrNew)
                        End If
                    Next
                End With
                dtnew.AcceptChanges()
                rptDOctor.DataSource = dtnew
                rptDOctor.DataBind()
            End If
            ' Empties the footer inputs and resets the edit flag, so the next AddRow appends
            ' instead of overwriting.
            If e.CommandName = "Clear" Then
                With rptDOctor.Controls(rptDOctor.Controls.Count - 1).Controls(0)
                    CType(.FindControl("txtDoctorSlno"), TextBox).Text = ""
                    CType(.FindControl("txtFooterDoctor"), TextBox).Text = ""
                    CType(.FindControl("hdndocode"), HiddenField).Value = ""
                    CType(.FindControl("hdnFooterOldDocCode"), HiddenField).Value = ""
                End With
                hdRptDoctorEdit.Value = "0"
            End If
        Catch ex As Exception
            ' The exception is only logged, together with the method name and the request URL, so
            ' the page carries on with whatever state the repeater had reached.
            _genFunc.AddToLogFile("Method : " + System.Reflection.MethodInfo.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
End Class
