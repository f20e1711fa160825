''' <summary>
''' Process-wide settings kept in public module fields that any code can read or overwrite.
''' StartSTServer.Main replaces the revision and token numbers before the splash form appears. The
''' yearly activation flags start False, the user count starts at 0 and the theme starts at 1. The
''' Fkey/Tkey strings form numeric ranges. From 1200001 to 1500000 the pairs join without gaps or
''' overlap, each From one above the previous To: 1210099 is followed by 1210100, and 1302549 by
''' 1302550. Every bound has seven digits, so plain string comparison against another seven-digit
''' key orders the same as a numeric comparison.
''' </summary>
Module mdlGlbVariables
    Public Glb_CDKey As String
    Public Glb_CustomerID As String
    Public Global_ThemeID As Integer = 1 '  For Theme Change
    Public Glb_Pub_RevNo As Integer = 0
    Public Glb_Pub_TokenNo As Integer = 0
    Public IsCombo As Boolean = False
    Public IsActivate_2011 As Boolean = False
    Public IsActivate_2012 As Boolean = False
    Public IsActivate_2013 As Boolean = False
    Public IsActivate_2014 As Boolean = False
    Public IsActivate_2015 As Boolean = False
    Public IsActivate_2016 As Boolean = False
    Public IsActivate_2017 As Boolean = False
    Public IsActivate_2018 As Boolean = False
    Public IsActivate_2019 As Boolean = False
    Public IsActivate_2020 As Boolean = False
    Public IsActivate_2021 As Boolean = False
    Public Glb_Noofusers As Integer = 0
    Public ApplicationName As String = "WEB GST Server"
    Public glbSingleUserFkey2017 As String = "1000000"
    Public glbSingleUserTkey2017 As String = "1050000"
    Public glbWebgstSingleFkey2017 As String = "1250001"
    Public glbWebgstSingleTkey2017 As String = "1300000"
    Public glbWebgstAuditorSingleFkey2017 As String = "1350001"
    Public glbWebgstAuditorSingleTkey2017 As String = "1400000"
    Public glbMultiUserFkey2017 As String = "1200001"
    Public glbMultiUserTkey2017 As String = "1210099"
    Public glbMultiUserFkey2018 As String = "1210100"
    Public glbMultiUserTkey2018 As String = "1250000"
    Public glbPremiumMultiFkey2017 As String = "1450001"
    Public glbPremiumMultiTkey2017 As String = "1450199"
    Public glbPremiumMultiFkey2018 As String = "1450200"
    Public glbPremiumMultiTkey2018 As String = "1500000"

    Public glbWebgstAuditorMultiFkey2017 As String = "1400001"
    Public glbWebgstAuditorMultiTkey2017 As String = "1403499"
    Public glbWebgstAuditorMultiFkey2018 As String = "1403500"
    Public glbWebgstAuditorMultiTkey2018 As String = "1450000"

    Public glbWebgstMultiFkey2017 As String = "1300001"
    Public glbWebgstMultiTkey2017 As String = "1302549"
    Public glbWebgstMultiFkey2018 As String = "1302550"
    Public glbWebgstMultiTkey2018 As String = "1350000"
End Module
