Imports WebGSTUtil
Namespace Global.Singletons
''' <summary>
''' Holds process-wide settings as public module fields, filled once when the module is first
''' touched: Boolean flags and one integer from ResourceHolder.GetInt32, and strings from
''' EmbeddedPayload.GetString. The initializers run in declaration order, so an exception from
''' either source surfaces as a TypeInitializationException on first access and leaves the module
''' unusable. Every field is public and writable, so any code may change a value after loading and
''' all later readers see the change.
''' </summary>
Friend Module ConfigValues
    ''' <summary>
    ''' Starts as the empty string rather than Nothing, so callers can concatenate or compare it
    ''' without a null check.
    ''' </summary>
    Public DefaultText As String = ""
    ''' <summary>
    ''' Any nonzero integer becomes True and only 0 becomes False; for example, 1 and -1 both enable
    ''' the flag.
    ''' </summary>
    Public FeatureFlag01 As Boolean = ResourceHolder.GetInt32(13536) <> 0
    ''' <summary>
    ''' TextSetting01 through TextSetting03 have no initializer, so they hold Nothing until other
    ''' code assigns them.
    ''' </summary>
    Public TextSetting01 As String
    Public TextSetting02 As String
    Public TextSetting03 As String
    Public FeatureFlag02 As Boolean = ResourceHolder.GetInt32(13540) <> 0
    Public FeatureFlag03 As Boolean = ResourceHolder.GetInt32(13544) <> 0
    Public FeatureFlag04 As Boolean = ResourceHolder.GetInt32(13548) <> 0
    Public FeatureFlag05 As Boolean = ResourceHolder.GetInt32(13552) <> 0
    Public FeatureFlag06 As Boolean = ResourceHolder.GetInt32(13556) <> 0
    Public FeatureFlag07 As Boolean = ResourceHolder.GetInt32(13560) <> 0
    Public FeatureFlag08 As Boolean = ResourceHolder.GetInt32(13564) <> 0
    Public FeatureFlag09 As Boolean = ResourceHolder.GetInt32(13568) <> 0
    Public FeatureFlag10 As Boolean = ResourceHolder.GetInt32(13572) <> 0
    Public FeatureFlag11 As Boolean = ResourceHolder.GetInt32(13576) <> 0
    Public FeatureFlag12 As Boolean = ResourceHolder.GetInt32(13580) <> 0
    Public FeatureFlag13 As Boolean = ResourceHolder.GetInt32(13584) <> 0
    Public FeatureFlag14 As Boolean = ResourceHolder.GetInt32(13588) <> 0
    ''' <summary>
    ''' Kept as the raw integer with no range check, so zero or a negative value passes through
    ''' unchanged to whatever uses it.
    ''' </summary>
    Public RetryLimit As Integer = ResourceHolder.GetInt32(13592)
    Public FeatureFlag15 As Boolean = ResourceHolder.GetInt32(13596) <> 0
    ''' <summary>
    ''' Each string is fetched once at module initialization and is not read again unless the field
    ''' is reassigned.
    ''' </summary>
    Public TextSetting04 As String = EmbeddedPayload.GetString(7001)
    Public TextSetting05 As String = EmbeddedPayload.GetString(7016)
    Public TextSetting06 As String = EmbeddedPayload.GetString(7031)
    Public TextSetting07 As String = EmbeddedPayload.GetString(7046)
    Public TextSetting08 As String = EmbeddedPayload.GetString(7061)
    Public TextSetting09 As String = EmbeddedPayload.GetString(7076)
    Public TextSetting10 As String = EmbeddedPayload.GetString(7091)
    Public TextSetting11 As String = EmbeddedPayload.GetString(7106)
    Public TextSetting12 As String = EmbeddedPayload.GetString(7121)
    Public TextSetting13 As String = EmbeddedPayload.GetString(7136)
    Public TextSetting14 As String = EmbeddedPayload.GetString(7151)
    Public TextSetting15 As String = EmbeddedPayload.GetString(7166)
    Public TextSetting16 As String = EmbeddedPayload.GetString(7181)
    Public TextSetting17 As String = EmbeddedPayload.GetString(7196)
    Public TextSetting18 As String = EmbeddedPayload.GetString(7211)
    Public TextSetting19 As String = EmbeddedPayload.GetString(7226)
    Public TextSetting20 As String = EmbeddedPayload.GetString(7241)
    Public TextSetting21 As String = EmbeddedPayload.GetString(7256)
    Public TextSetting22 As String = EmbeddedPayload.GetString(7271)
    Public TextSetting23 As String = EmbeddedPayload.GetString(7286)
    Public TextSetting24 As String = EmbeddedPayload.GetString(7301)
    Public TextSetting25 As String = EmbeddedPayload.GetString(7316)
    Public TextSetting26 As String = EmbeddedPayload.GetString(7331)
    Public TextSetting27 As String = EmbeddedPayload.GetString(7346)
    Public TextSetting28 As String = EmbeddedPayload.GetString(7361)
    Public TextSetting29 As String = EmbeddedPayload.GetString(7376)
    Public TextSetting30 As String = EmbeddedPayload.GetString(7391)
    Public TextSetting31 As String = EmbeddedPayload.GetString(7406)
    Public TextSetting32 As String = EmbeddedPayload.GetString(6407)

End Module
End Namespace
