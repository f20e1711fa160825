Imports System.IO

''' <summary>
''' The server's licence: it reads the activation that the registration dialog (WebGSTUtil's
''' frm_RegistrationMU) saved, and opens that dialog when there is none.
''' The licence's own key arithmetic (how an activation code is checked against the CD key and
''' this machine's registration ID) is not part of this source and is not invented here:
''' CheckSettingsMultiUser accepts no key, so the program never passes its licence check, and no
''' year is activated.
''' </summary>
Public Class ClsMain
    Private ReadOnly _isCombo As Boolean
    Private _isRegister As Boolean = False

    Public Sub New(ByVal IsCombo As Boolean)
        _isCombo = IsCombo
    End Sub

    ''' <summary>
    ''' The folder where frm_RegistrationMU saves the keys (UsrKey.ini: CD key, scrambled key and
    ''' activation code, one line each, parts joined by "~").
    ''' </summary>
    Private Shared Function RegistrationFolder() As String
        Return Left(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), 3) & "MYGSTDATA"
    End Function

    Private Shared Function SavedLine(ByVal index As Integer) As String
        Try
            Dim keyFile As String = RegistrationFolder() & "\UsrKey.ini"
            If File.Exists(keyFile) Then
                Dim lines() As String = File.ReadAllLines(keyFile)
                If lines.Length > index Then Return lines(index).Trim
            End If
        Catch ex As Exception
            WriteErrorLog("ClsMain: " & ex.Message)
        End Try
        Return ""
    End Function

    ''' <summary>The saved activation code, or "" when nothing was saved.</summary>
    Public Function GetActKeyMultiUser() As String
        Return SavedLine(2)
    End Function

    ''' <summary>
    ''' Whether the activation code is valid for this CD key on this machine. The check itself is
    ''' the missing key arithmetic (see the top of this class), so no code is valid.
    ''' </summary>
    Public Function CheckSettingsMultiUser(ByVal ActKey As String) As Boolean
        Return False
    End Function

    Public Sub ShowRegisterMultiUser()
        ShowRegistration()
    End Sub

    Public Sub ShowRegisterMultiUserMnu()
        ShowRegistration()
    End Sub

    Private Sub ShowRegistration()
        Try
            Dim frm As New WebGSTUtil.frm_RegistrationMU
            ' 0 and 1 are the POS and the client program, whose processes the dialog ends when it
            ' closes unregistered; the server is neither.
            frm.SendOption(2)
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As NotSupportedException
            ' The dialog's text boxes start from the hidden string table, which is not part of
            ' this source: it can't open, and nothing is registered.
            WriteErrorLog("Registration dialog: " & ex.Message)
        End Try
        _isRegister = CheckSettingsMultiUser(GetActKeyMultiUser())
    End Sub

    Public Function GetIsRegister() As Boolean
        Return _isRegister
    End Function

    ''' <summary>The saved CD key as "part1-part2-part3", or "" when none was saved.</summary>
    Public Function GetCDKeyStrMultiUser(ByRef Financyear As String, ByRef FinanceMonth As String, ByRef FinanceSn As String) As String
        Return Get_CDID()
    End Function

    Public Function Get_CDID() As String
        Dim saved As String = SavedLine(0)
        If saved.Length = 0 Then Return ""
        Return saved.Replace("~", "-")
    End Function

    ''' <summary>The CD key's number (its first part), whose range tells the product.</summary>
    Public Function Get_CDKey() As String
        Dim saved As String = SavedLine(0)
        Return saved.Split("~"c)(0)
    End Function

    ''' <summary>
    ''' The registration ID the dialog shows is made by the missing key arithmetic; there is none.
    ''' </summary>
    Public Function Get_RegID() As String
        Return ""
    End Function

    ' Which year an activation opens is part of the missing key arithmetic: no year is activated.
    Public ReadOnly Property IsActivate2017() As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsActivate2018() As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsActivate2019() As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsActivate2020() As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsActivate2021() As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsActivate2022() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>The licensed number of users: none without an activation.</summary>
    Public ReadOnly Property NoofUsers() As Integer
        Get
            Return 0
        End Get
    End Property

    ''' <summary>The customer ID comes with an activation; there is none.</summary>
    Public Sub GetUserInfo(ByRef CustID As String)
        CustID = ""
    End Sub
End Class
