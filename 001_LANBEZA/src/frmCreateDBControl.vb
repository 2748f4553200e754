' Creates a song database from Filename on a background thread while the form stays responsive.
' tmrStart launches the worker once, and tmrMonitor polls until it ends, then sets DialogResult to
' OK or Abort based on the result. Status events raised during creation are marshalled to the UI
' thread and appended to the list.
Imports System.Threading

Public Class frmCreateDBControl
    Private mstrFile As String
    Private mblnResult As Boolean

    Private tCreate As Thread
    Private WithEvents mCreate As New modCreateDB.clsCreateDB

    Public Delegate Sub SetTextCallback(ByVal [text] As String)

    Public Property Filename() As String
        Get
            Return mstrFile
        End Get
        Set(ByVal Value As String)
            mstrFile = Value
        End Set
    End Property

    Private Sub tmrStart_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrStart.Tick
        ' Disabled first so this tick launches only one worker thread.
        tmrStart.Enabled = False

        tCreate = New Threading.Thread(AddressOf CreateDBThread)
        tCreate.Start()
        tmrMonitor.Enabled = True
    End Sub

    Private Sub CreateDBThread()
        mblnResult = mCreate.CreateSongDatabase(mstrFile)
    End Sub

    Private Sub tmrMonitor_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrMonitor.Tick
        ' mblnResult is written by the worker, so it is read only after the thread has finished.
        If tCreate.IsAlive Then Exit Sub

        If Not mblnResult Then
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub mCreate_CreateStatusMessage(ByVal pstrMessage As String) Handles mCreate.CreateStatusMessage
        SetText(pstrMessage)
    End Sub

    Private Sub SetText(ByVal [text] As String)

        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If lstProcess.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText)
            ' Re-enters SetText on the UI thread, where InvokeRequired is false, and blocks the
            ' worker until the item is added.
            Me.Invoke(d, New Object() {[text]})
        Else
            lstProcess.Items.Add([text])
            ' Scrolls so the newest message stays visible.
            lstProcess.TopIndex = lstProcess.Items.Count - 1
        End If

    End Sub
End Class
