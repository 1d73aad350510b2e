' Lists histopathology display settings in a grid and saves edits back through LabResultBLL. On
' first load LoadGrid binds GrdColumns. On save, each grid row's display name, field name, serial
' number and enable checkbox are gathered into DTOs and sent as one list to UpdateHistoSetting. A
' successful save rebinds the grid; a failed save or thrown exception shows an error through
' client script, and exceptions are also logged.
Imports System.Web
Imports System.Web.UI.WebControls
Imports Cylaza.Sysatro.CAS.Domain
Imports Cylaza.Sysatro.CAS.Core

Partial Public Class LabResult_HistopathologySettings
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    ''' <summary>
    ''' Shared by all three methods for client script and log writes.
    ''' </summary>
    Private _genFun As New GenFunction
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Binding only on the first request keeps the user's edits on postback, so the save
        ' handler reads typed values rather than freshly rebound ones.
        If Not IsPostBack Then
            LoadGrid()
            btnSave.Focus()
        End If
    End Sub
    Protected Sub btnSave_ServerClick(sender As Object, e As EventArgs) Handles btnSave.ServerClick
        Dim objLabResBll As New LabResultBLL
        Dim lstSettings As New List(Of HistopatholySettingDTO)
        Dim objSetting As HistopatholySettingDTO
        Dim chkstatus As CheckBox
        Dim lblFieldName, lblSlno As Label
        Dim txtDispName As TextBox
        Try

            For intICounter As Integer = 0 To GrdColumns.Items.Count - 1
                objSetting = New HistopatholySettingDTO
                txtDispName = DirectCast(GrdColumns.Items(intICounter).FindControl("txtDispName"), TextBox)
                lblFieldName = DirectCast(GrdColumns.Items(intICounter).FindControl("lblFieldName"), Label)
                lblSlno = DirectCast(GrdColumns.Items(intICounter).FindControl("lblSlno"), Label)
                chkstatus = DirectCast(GrdColumns.Items(intICounter).FindControl("chkEnable"), CheckBox)
                objSetting.DisplayName = txtDispName.Text
                objSetting.RealName = lblFieldName.Text
                ' A non-numeric serial text makes CInt throw, which sends the whole save to the
                ' Catch block.
                objSetting.Slno = CInt(lblSlno.Text)
                ' A checked box maps to 'Y' and an unchecked one to 'N'.
                If chkstatus.Checked = True Then
                    objSetting.Status = "Y"c
                Else
                    objSetting.Status = "N"c
                End If
                lstSettings.Add(objSetting)
            Next
            Dim result As Boolean = False
            ' With an empty grid, result stays False and the error message is shown.
            If lstSettings.Count > 0 Then
                result = objLabResBll.UpdateHistoSetting(lstSettings)
            End If
            If result = True Then
                _genFun.RunScript(Me, "ShowError('Info','Settings updated ');", True)
                ' Rebinding after a save shows the values as stored.
                LoadGrid()
                btnSave.Focus()
            Else
                _genFun.RunScript(Me, "ShowError('Error','Error on save ');", True)
                btnSave.Disabled = False
            End If
        Catch ex As Exception
            ' The log entry records the method name, the message and the request's raw URL.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFun.RunScript(Me, "ShowError('Error','Error on save');", True)
        End Try
    End Sub
    Private Sub LoadGrid()
        Try
            Dim objLabResBll As New LabResultBLL
            GrdColumns.DataSource = objLabResBll.GetHistopathologySettings
            GrdColumns.DataBind()
            btnSave.Disabled = False
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFun.RunScript(Me, "ShowError('Error','Failed to load');", True)
        End Try
    End Sub
End Class
