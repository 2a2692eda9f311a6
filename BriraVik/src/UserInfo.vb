' A data-entry form for one user record, acting as a passive view: it creates a UserInfoPresenter
' on load and forwards each text change, state selection and button click to it. The presenter
' then reads and writes field text, button enabled flags, focus, message boxes and the state list
' through the IUserInfo members below, without touching the controls directly. Each forwarded
' handler depends on the presenter created in Load.
Imports BraviTor

Public Class UserInfo
    Implements BraviTor.IUserInfo

    Public selectedrow As Integer
    ''' <summary>
    ''' Assigned only in UserInfo_Load with this form as its view. Every forwarding handler below
    ''' dereferences it, so they all rely on Load having run first.
    ''' </summary>
    Private presenter As UserInfoPresenter
    ''' <summary>
    ''' Backing store for MasterPresenter. This form only holds the reference for whoever reads it
    ''' through IUserInfo.
    ''' </summary>
    Private mMasterPresenter As InputPresenter
    Private Sub UserInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        presenter = New UserInfoPresenter(Me)
        ' Initialize is called only after the presenter holds this view, so any call it makes back
        ' through IUserInfo reaches a constructed form.
        presenter.Initialize()
    End Sub

    Public Property MasterPresenter() As BraviTor.InputPresenter Implements BraviTor.IUserInfo.MasterPresenter
        Get
            Return mMasterPresenter
        End Get
        Set(ByVal value As BraviTor.InputPresenter)
            mMasterPresenter = value
        End Set
    End Property

    ''' <summary>
    ''' The handlers pass on no sender or event data. The presenter can learn the new value only by
    ''' reading the matching property, such as Name for txtName.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        presenter.txtName_TextChanged()
    End Sub

    Private Sub txtAddress1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddress1.TextChanged
        presenter.txtAddress1_TextChanged()
    End Sub

    Private Sub txtAddress2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddress2.TextChanged
        presenter.txtAddress2_TextChanged()
    End Sub

    Private Sub txtCity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCity.TextChanged
        presenter.txtCity_TextChanged()
    End Sub

    Private Sub txtZip_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZip.TextChanged
        presenter.txtZip_TextChanged()
    End Sub

    ''' <summary>
    ''' Also raised when LoadStateDDL binds a non-empty table, because binding moves the selection
    ''' to the first row.
    ''' </summary>
    Private Sub ddlState_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlState.SelectedIndexChanged
        presenter.ddlState_SelectedIndexChanged()
    End Sub

    Private Sub txtPhone_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPhone.TextChanged
        presenter.txtPhone_TextChanged()
    End Sub

    ''' <summary>
    ''' Navigation clicks only notify the presenter. Whether each button is clickable is exposed to
    ''' it through FirstEnabled, PreviousEnabled, NextEnabled and LastEnabled.
    ''' </summary>
    Private Sub btnFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        presenter.btnFirst_Click()
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        presenter.btnPrevious_Click()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        presenter.btnNext_Click()
    End Sub

    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        presenter.btnLast_Click()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        presenter.btnAdd_Click()
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        presenter.btnUpdate_Click()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        presenter.btnCancel_Click()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        presenter.btnExit_Click()
    End Sub

    ''' <summary>
    ''' Setting a field property writes the TextBox directly. When the text actually differs, that
    ''' raises the matching TextChanged handler and so reaches the presenter again.
    ''' </summary>
    Public Property Address1() As String Implements BraviTor.IUserInfo.Address1
        Get
            Return txtAddress1.Text
        End Get
        Set(ByVal value As String)
            txtAddress1.Text = value
        End Set
    End Property

    Public Sub Address1Focus() Implements BraviTor.IUserInfo.Address1Focus
        txtAddress1.Focus()
    End Sub

    Public Property Address2() As String Implements BraviTor.IUserInfo.Address2
        Get
            Return txtAddress2.Text
        End Get
        Set(ByVal value As String)
            txtAddress2.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Button-state properties map straight to Enabled, so a disabled button raises no Click and
    ''' its presenter handler cannot run.
    ''' </summary>
    Public Property CancelEnabled() As Boolean Implements BraviTor.IUserInfo.CancelEnabled
        Get
            Return btnCancel.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnCancel.Enabled = value
        End Set
    End Property

    Public Property City() As String Implements BraviTor.IUserInfo.City
        Get
            Return txtCity.Text
        End Get
        Set(ByVal value As String)
            txtCity.Text = value
        End Set
    End Property

    Public Sub CityFocus() Implements BraviTor.IUserInfo.CityFocus
        txtCity.Focus()
    End Sub

    ''' <summary>
    ''' Closing raises the form's normal closing events. After this call the presenter's view is no
    ''' longer usable.
    ''' </summary>
    Public Sub CloseForm() Implements BraviTor.IUserInfo.CloseForm
        Me.Close()
    End Sub

    Public Sub DisplayErrorMessage(ByVal message As String, ByVal header As String) Implements BraviTor.IUserInfo.DisplayErrorMessage
        ' Exclamation icon with only an OK button; the result is discarded, so the call just
        ' blocks until dismissed.
        MsgBox(message, MsgBoxStyle.Exclamation, header)
    End Sub

    Public Property FirstEnabled() As Boolean Implements BraviTor.IUserInfo.FirstEnabled
        Get
            Return btnFirst.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnFirst.Enabled = value
        End Set
    End Property

    Public Function GetStateName() As String Implements BraviTor.IUserInfo.GetStateName
        Return ddlState.SelectedIndex
    End Function

    Public Function GetUserResponse(ByVal message As String, ByVal header As String) As MsgBoxResult Implements BraviTor.IUserInfo.GetUserResponse
        ' The flags add up: Information is 64 and YesNo is 4, giving style 68. The caller
        ' therefore gets back only MsgBoxResult.Yes or MsgBoxResult.No.
        Return MsgBox(message, MsgBoxStyle.Information + MsgBoxStyle.YesNo, header)
    End Function

    Public Property LastEnabled() As Boolean Implements BraviTor.IUserInfo.LastEnabled
        Get
            Return btnLast.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnLast.Enabled = value
        End Set
    End Property

    Public Sub LoadStateDDL(ByVal table As DataTable) Implements BraviTor.IUserInfo.LoadStateDDL
        ' The table must contain columns named SN and ID: SN supplies the text shown in the list,
        ' and ID becomes SelectedValue. Those IDs are what the State property returns.
        ddlState.DataSource = table
        ddlState.DisplayMember = "SN"
        ddlState.ValueMember = "ID"
    End Sub

    Public Property Name() As String Implements BraviTor.IUserInfo.Name
        Get
            Return txtName.Text
        End Get
        Set(ByVal value As String)
            txtName.Text = value
        End Set
    End Property

    Public Sub NameFocus() Implements BraviTor.IUserInfo.NameFocus
        txtName.Focus()
    End Sub

    Public Property NextEnabled() As Boolean Implements BraviTor.IUserInfo.NextEnabled
        Get
            Return btnNext.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnNext.Enabled = value
        End Set
    End Property

    Public Sub PhoneFocus() Implements BraviTor.IUserInfo.PhoneFocus
        txtPhone.Focus()
    End Sub

    Public Property PreviousEnabled() As Boolean Implements BraviTor.IUserInfo.PreviousEnabled
        Get
            Return btnPrevious.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnPrevious.Enabled = value
        End Set
    End Property

    Public Property State() As String Implements BraviTor.IUserInfo.State
        Get
            ' Returns the ID column value of the selected row after LoadStateDDL, converted to
            ' String. This is not the displayed SN text.
            Return ddlState.SelectedValue
        End Get
        Set(ByVal value As String)
            ' The value is handed to UI.SelectValue together with the list control.
            UI.SelectValue(ddlState, value)
        End Set
    End Property

    Public Sub StateFocus() Implements BraviTor.IUserInfo.StateFocus
        ddlState.Focus()
    End Sub

    Public Property Telephone() As String Implements BraviTor.IUserInfo.Telephone
        Get
            Return txtPhone.Text
        End Get
        Set(ByVal value As String)
            txtPhone.Text = value
        End Set
    End Property

    Public Property UpdateEnabled() As Boolean Implements BraviTor.IUserInfo.UpdateEnabled
        Get
            Return btnUpdate.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnUpdate.Enabled = value
        End Set
    End Property

    Public Property Zip() As String Implements BraviTor.IUserInfo.Zip
        Get
            Return txtZip.Text
        End Get
        Set(ByVal value As String)
            txtZip.Text = value
        End Set
    End Property

    Public Sub ZipFocus() Implements BraviTor.IUserInfo.ZipFocus
        txtZip.Focus()
    End Sub

    Private Sub gpDatabase_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gpDatabase.Enter

    End Sub

    Private Sub btndel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndel.Click
        ' The Delete button's handler name differs from the presenter method it calls,
        ' btnDelete_Click.
        presenter.btnDelete_Click()
    End Sub
End Class
