Namespace Global.Singletons

    ''' <summary>
    ''' The rest of SystemHelpers that frm_RegistrationMU calls. Reverse and xor_ are part of the
    ''' licence key arithmetic, which is not part of this source and is not reinvented: they return
    ''' "" so that no key can pass. The registration store (registration_save) is not part of this
    ''' source either.
    ''' </summary>
    Partial Friend Module SystemHelpers

        ''' <summary>Licence key arithmetic, not part of this source: returns "" so that no key can pass.</summary>
        Public Function Reverse(ByVal key As String, ByVal first As Integer, ByVal second As Integer) As String
            Return ""
        End Function

        ''' <summary>Licence key arithmetic, not part of this source: returns "" so that no key can pass.</summary>
        Public Function xor_(ByVal key As String, ByVal other As String) As String
            Return ""
        End Function

        ''' <summary>
        ''' Saves a completed registration. Reached only after a key has passed, which can't happen
        ''' here; the registration store is not part of this source.
        ''' </summary>
        Public Function registration_save(ByVal path As String, ByVal noOfClients As String, ByVal appPath As String) As Boolean
            Throw New NotSupportedException("The registration store is not part of this source.")
        End Function

        ''' <summary>Shows a message box; the kind ("Warning", "Information", ...) is its title and picks the icon.</summary>
        Public Sub E_M_path(ByVal kind As String, ByVal message As String)
            Dim icon As MessageBoxIcon = MessageBoxIcon.Information
            Select Case kind
                Case "Warning"
                    icon = MessageBoxIcon.Warning
                Case "Error"
                    icon = MessageBoxIcon.Error
            End Select
            MessageBox.Show(message, kind, MessageBoxButtons.OK, icon)
        End Sub
    End Module
End Namespace
