''' <summary>
''' Shows registered client names, upper-cased, in a list view that is filled on load, on the
''' refresh button, and every 3 seconds by a timer. Each fill clears the list and then adds the
''' names returned by the remote data object. Any exception is swallowed, so a failed fetch leaves
''' the list empty or partly filled until the next tick.
''' </summary>
Public Class frm_ClientList
#Region "  Public Method  "
    Dim Noofuser As Integer

    Public Sub SendOption()
        strname = ""

    End Sub
    Public ReadOnly Property LoadSetting() As Boolean
        Get
            Return succ
        End Get
    End Property

#End Region
    Dim strname As String = ""

    Dim succ As Boolean = False

    Private Sub frm_ClientList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadClientList()
        ' The interval is in milliseconds, so 3000 reloads the whole list every 3 seconds.
        Timer1.Interval = 3000
        Timer1.Start()
    End Sub


    Private Delegate Sub dFillData()
    Private Sub LoadClientList()
        Try
            ' Clearing first keeps repeated reloads from adding the same names twice.
            lvClient.Items.Clear()

            Dim RC As GSTDALC.GetRemotClassObject = New GSTDALC.GetRemotClassObject
            For Each itm As String In RC.ApplicationRegistration_DALC_GetClientName()
                lvClient.Items.Add(itm.ToUpper)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnRefreshList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshList.Click
        LoadClientList()
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        LoadClientList()
    End Sub
End Class
