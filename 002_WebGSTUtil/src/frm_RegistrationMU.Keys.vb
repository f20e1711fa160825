' The licence key arithmetic of the registration dialog (Scramble_Key, Scramble_Key2018,
' Combine_Key2018, Decrypt_Key2018, Get_WebString_Info, Get_WebDate_Info, the machine keys and the
' registration's own code files) is not part of this source and is NOT reinvented. Every function
' below is written so that no key can pass: each returns "" (or an empty list), and the dialog
' compares only non-empty values, so no CD key and activation code is ever accepted. The licence
' stays in force.

Partial Public Class frm_RegistrationMU

    ''' <summary>Key arithmetic, not part of this source: "" so that no key can pass.</summary>
    Private Function Scramble_Key(ByVal key As String, ByVal first As Integer, ByVal second As Integer) As String
        Return ""
    End Function

    ''' <summary>Key arithmetic, not part of this source: "" so that no key can pass.</summary>
    Private Function Scramble_Key(ByVal key As String, ByVal other As String) As String
        Return ""
    End Function

    ''' <summary>Key arithmetic, not part of this source: "" so that no key can pass.</summary>
    Private Function Scramble_Key2018(ByVal key As String, ByVal first As Integer, ByVal second As Integer) As String
        Return ""
    End Function

    ''' <summary>Key arithmetic, not part of this source: "" so that no key can pass.</summary>
    Private Function Combine_Key2018(ByVal key As String, ByVal other As String) As String
        Return ""
    End Function

    ''' <summary>Key arithmetic, not part of this source: "" so that no key can pass.</summary>
    Private Function Decrypt_Key2018(ByVal key As String) As String
        Return ""
    End Function

    ''' <summary>Key arithmetic, not part of this source: "" so that no key can pass.</summary>
    Private Function Get_WebString_Info(ByVal key As String) As String
        Return ""
    End Function

    ''' <summary>Key arithmetic, not part of this source: "" so that no key can pass.</summary>
    Private Function Get_WebDate_Info(ByVal key As String) As String
        Return ""
    End Function

    ''' <summary>The machine key made from a network address: key arithmetic, not part of this source; "".</summary>
    Private Function Get_Mac_Key(ByVal macAddress As String) As String
        Return ""
    End Function

    ''' <summary>The machine's key material: not part of this source; an empty list.</summary>
    Private Function Get_Excel_Array(ByVal names() As String) As String()
        Return New String() {}
    End Function

    ''' <summary>The machine's key material: not part of this source; an empty list.</summary>
    Private Function Get_Value_Array(ByVal names() As String) As String()
        Return New String() {}
    End Function

    ''' <summary>The machine key made from the key material: key arithmetic, not part of this source; "".</summary>
    Private Function Seacrh_Arrange_Array(ByVal values() As String) As String
        Return ""
    End Function

    ''' <summary>The machine key made from the key material: key arithmetic, not part of this source; "".</summary>
    Private Function Search_Value_Array(ByVal values() As String) As String
        Return ""
    End Function

    ' The registration's own code files. These run only after a key has passed, which can't
    ' happen here; their bookkeeping is not part of this source.

    Private Sub Close_XML()
        Throw New NotSupportedException("The registration's code files are not part of this source.")
    End Sub

    Private Sub Copy_length_this()
        Throw New NotSupportedException("The registration's code files are not part of this source.")
    End Sub

    Private Sub Del_length_this()
        Throw New NotSupportedException("The registration's code files are not part of this source.")
    End Sub

    Private Sub Modified_File()
        Throw New NotSupportedException("The registration's code files are not part of this source.")
    End Sub

    Private Sub Change_Info()
        Throw New NotSupportedException("The registration's code files are not part of this source.")
    End Sub
End Class
