' Carries the outcome of asynchronous web-service calls from where each call completes to the
' event handlers that receive it, with one AsyncCompletedEventArgs subclass per call. Each class
' gets four things through its Friend constructor: an object array of the values the call
' returned, plus the error, the cancellation flag and the user state, which the base class keeps.
' Reading Result, or errorMsg in the one class that has it, first runs the base check that throws
' if the call failed or was cancelled. Only after that check passes does it convert a fixed slot
' of the array to the declared type. The array field is assigned only in the constructor, so an
' instance is built once and afterwards only read.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.lansavia

    ''' <summary>
    ''' DebuggerStepThroughAttribute makes the debugger step over these members, and
    ''' DesignerCategoryAttribute("code") makes Visual Studio open the class as code rather than in
    ''' a designer. Every class in this namespace carries these same three attributes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetOGCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the values the call returned, by position, and slot 0 is what Result reads. The
        ''' array is stored as given, not copied, so a later change made by the code that passed it
        ''' shows up here.
        ''' </summary>
        Private Private_results() As Object

        ''' <summary>
        ''' Friend limits construction to this assembly. o becomes the base Error, [as] the base
        ''' Cancelled flag and by the base UserState. e is not checked: when o is set, Result throws
        ''' before indexing, so a Nothing e is never read in that case.
        ''' </summary>
        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Throws a TargetInvocationException wrapping Error when Error is set, or an
                ' InvalidOperationException when Cancelled is True. Only when both are clear does
                ' it fall through to the array. Example: o set to some exception means reading
                ' Result throws a TargetInvocationException whose InnerException is o.
                Me.RaiseExceptionIfNecessary
                ' CType from Object to String leaves Nothing as Nothing and converts other values
                ' through the Visual Basic runtime, so an Integer 7 in slot 0 comes back as "7".
                ' An empty array throws IndexOutOfRangeException here.
                Return CType(Me.Private_results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Result here is a Boolean built from slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CheckCDKeyGSTCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Slot 0 holds the single return value, as in the other single-result classes.
        ''' </summary>
        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' CType(Nothing, Boolean) gives False, so a missing value reads the same as a real
                ' False. A String "True" converts to True, while "yes" throws
                ' InvalidCastException.
                Return CType(Me.Private_results(0),Boolean)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SendMailwithAttachmentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            ' This is the only assignment, so Result always reads the array passed at
            ' construction.
            Me.Private_results = e
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' The check must come before the index: that way a failed call reports its own
                ' error instead of an IndexOutOfRangeException or NullReferenceException from an
                ' empty or missing array.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.Private_results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class BindPatchProductMasterCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Returns the stored DataSet reference, not a copy, so rows that one handler adds or
        ''' removes are seen by any other code holding the same args.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' This is a reference cast: Nothing stays Nothing, and an object of another type
                ' throws InvalidCastException instead of being converted.
                Return CType(Me.Private_results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SendMailCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        ''' <summary>
        ''' After the array come the arguments in the order the base constructor takes them: error,
        ''' cancelled flag, user state.
        ''' </summary>
        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' If [as] was True and no error was passed, this throws InvalidOperationException
                ' even when slot 0 holds a value.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.Private_results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class UpdateSetupDownloadRequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Typed as Object, so no conversion happens here, and callers must cast the value
        ''' themselves and allow for Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 0 is returned exactly as stored, whatever its runtime type.
                Return Me.Private_results(0)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SaveDetailExtCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        ''' <summary>
        ''' by goes to the base class untouched and comes back through UserState, so a handler can
        ''' match this completion to the call that started it.
        ''' </summary>
        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Also untyped, so under Option Strict a caller needs an explicit conversion to use the
        ''' value as anything other than Object.
        ''' </summary>
        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary
                Return Me.Private_results(0)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SaveDetailCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Each args object keeps its own array, and no field is shared between instances.
        ''' </summary>
        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary
                ' Same untyped read as SaveDetailExtCompletedEventArgs.Result, and an empty array
                ' throws IndexOutOfRangeException here.
                Return Me.Private_results(0)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class LogTdsDetailCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Unlike the single-result classes, this array needs at least two slots: slot 0 for Result
        ''' and slot 1 for errorMsg.
        ''' </summary>
        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Untyped value from slot 0, returned without conversion.
        ''' </summary>
        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary
                Return Me.Private_results(0)
            End Get
        End Property

        ''' <summary>
        ''' Reads the call's second returned value from slot 1. It passes through the same error and
        ''' cancellation check, so on a failed or cancelled call it throws just as Result does.
        ''' </summary>
        Public ReadOnly Property errorMsg() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' With a one-element array this throws IndexOutOfRangeException while Result still
                ' works. Nothing in slot 1 gives Nothing, not an empty string.
                Return CType(Me.Private_results(1),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CheckDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' String result from slot 0, following the same check-then-convert path as the other
        ''' String results in this namespace.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A Boolean stored in slot 0 would come back as "True" or "False" rather than
                ' fail.
                Return CType(Me.Private_results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CreateSetupDownloadRequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        ''' <summary>
        ''' No argument is validated here. A Nothing e with no error and no cancellation only shows
        ''' up as a NullReferenceException when Result is read.
        ''' </summary>
        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' e = {"abc"} makes Result return "abc", while e = {Nothing} makes it return
                ' Nothing, not an empty string.
                Return CType(Me.Private_results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CheckRequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        ''' <summary>
        ''' Constructor and field follow the same pattern as the classes above; only the declared
        ''' Result type differs between them.
        ''' </summary>
        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' The check runs on every read and nothing is cached, so reading Result twice on a
                ' failed call throws twice.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.Private_results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetSrvDateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Returned as a String, and any parsing into a date is left to the caller.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The value goes through the Visual Basic runtime conversion, so a non-string
                ' value in slot 0 is turned into text rather than rejected.
                Return CType(Me.Private_results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetnewsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' String result from slot 0, with the same failure behaviour as the other String results.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' An array with more than one element is allowed, but only slot 0 is ever read.
                Return CType(Me.Private_results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetHashCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Only passes back the String the call returned; no hashing is done here.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot 0 is returned as Nothing, so callers comparing the result should
                ' allow for it.
                Return CType(Me.Private_results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CheckLicPeriodCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' String result read from slot 0 once the base check passes.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Conversion failure throws InvalidCastException, which is distinct from the
                ' TargetInvocationException raised for a failed call.
                Return CType(Me.Private_results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CheckModuleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Integer result, so the conversion can fail on range as well as on type.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing gives 0, and a Long of 3000000000 throws OverflowException. A Double is
                ' rounded to even, so 2.5 gives 2 and 3.5 gives 4.
                Return CType(Me.Private_results(0),Integer)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CheckSrvNewCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' String result from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Same conversion as CheckSrvCompletedEventArgs.Result, so the two can be handled
                ' by the same code.
                Return CType(Me.Private_results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CheckvalidityForTDNewCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Byte array result, handed back by reference.
        ''' </summary>
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' CType to Byte() is a reference cast: the caller gets the stored array itself, so
                ' writing into it changes what later reads return. Nothing stays Nothing, and a
                ' zero-length array is returned as is.
                Return CType(Me.Private_results(0),Byte())
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CheckvalidityForTDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Same Byte() result as CheckvalidityForTDNewCompletedEventArgs.
        ''' </summary>
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' No length check is made here, so callers must test for Nothing and for an empty
                ' array before indexing the bytes.
                Return CType(Me.Private_results(0),Byte())
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class updatevalidityForTDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Untyped result, with no conversion applied.
        ''' </summary>
        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns slot 0 unchanged, which may be Nothing.
                Return Me.Private_results(0)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CheckvalidityCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Untyped result, so the caller decides how to interpret slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 0 is read only after the check, so a cancelled call never reaches this
                ' line.
                Return Me.Private_results(0)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CheckSrvCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' String result from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing stays Nothing, and other types are converted by the Visual Basic
                ' runtime.
                Return CType(Me.Private_results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CheckSrvGenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' String result, same path as CheckSrvCompletedEventArgs.Result.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Throws IndexOutOfRangeException for an empty array when the call neither failed
                ' nor was cancelled.
                Return CType(Me.Private_results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetMsgDetailNewCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Boolean result from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to False, so False here does not show whether the call actually
                ' returned a value.
                Return CType(Me.Private_results(0),Boolean)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetMsgDetailCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Boolean result, read the same way as GetMsgDetailNewCompletedEventArgs.Result.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A numeric value in slot 0 converts as nonzero to True and zero to False.
                Return CType(Me.Private_results(0),Boolean)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetVerDetailCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Boolean result from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A String that is neither a Boolean word nor a number throws InvalidCastException
                ' here.
                Return CType(Me.Private_results(0),Boolean)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetPayDetailCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Boolean result, checked before it is read.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Conversion rules match the other Boolean results: Nothing gives False.
                Return CType(Me.Private_results(0),Boolean)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetPayDetailWebCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Boolean result from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Every read repeats the cancellation check, so even a stored True is unreachable
                ' when Cancelled is set.
                Return CType(Me.Private_results(0),Boolean)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetSigCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Byte array result, returned by reference.
        ''' </summary>
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' The same array instance is returned on every read, so two handlers reading
                ' Result share one buffer.
                Return CType(Me.Private_results(0),Byte())
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetSigFromByteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Byte array result, same handling as GetSigCompletedEventArgs.Result.
        ''' </summary>
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot 0 is returned as Nothing, not as an empty array.
                Return CType(Me.Private_results(0),Byte())
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetCusIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' String result from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Converted through the Visual Basic runtime, so a numeric value comes back as its
                ' text form.
                Return CType(Me.Private_results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ActivateSapb1LicCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Boolean result from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing gives False, as in the other Boolean results.
                Return CType(Me.Private_results(0),Boolean)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CheckSapb1LicCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Boolean result read after the base check.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A String "False" converts to False, and "1" converts to True as a number.
                Return CType(Me.Private_results(0),Boolean)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CheckSapb1DSCStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Boolean result from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' An object of a type with no conversion to Boolean throws InvalidCastException.
                Return CType(Me.Private_results(0),Boolean)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ActivateFinSysLicCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Boolean result from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Same conversion and failure rules as ActivateSapb1LicCompletedEventArgs.Result.
                Return CType(Me.Private_results(0),Boolean)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CheckFinSysDSCStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Boolean result from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Read only when Error is Nothing and Cancelled is False.
                Return CType(Me.Private_results(0),Boolean)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CheckFinSysLicCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Boolean result from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A missing value reads as False here, like the other Boolean results.
                Return CType(Me.Private_results(0),Boolean)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetServerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Integer result from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Same range rules as CheckModuleCompletedEventArgs.Result: values beyond Integer
                ' bounds throw OverflowException, and Nothing gives 0.
                Return CType(Me.Private_results(0),Integer)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class getClientCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' String result from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing stays Nothing, so callers should not assume a non-empty string.
                Return CType(Me.Private_results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class getBalanceSMSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Double result from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As Double
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing gives 0.0 and an Integer 5 widens to 5.0. A String is parsed as a number
                ' and throws InvalidCastException if it is not numeric.
                Return CType(Me.Private_results(0),Double)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class newgetBalanceSMSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Double result, same conversion as getBalanceSMSCompletedEventArgs.Result.
        ''' </summary>
        Public ReadOnly Property Result() As Double
            Get
                Me.RaiseExceptionIfNecessary
                ' A zero result cannot be told apart from a missing slot 0 value, since both read
                ' as 0.0.
                Return CType(Me.Private_results(0),Double)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ActivateSenderIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' String result from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot 0 gives Nothing.
                Return CType(Me.Private_results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetPendingSMSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Short result, so the valid range is -32768 to 32767.
        ''' </summary>
        Public ReadOnly Property Result() As Short
            Get
                Me.RaiseExceptionIfNecessary
                ' An Integer 40000 in slot 0 throws OverflowException, while Nothing gives 0.
                Return CType(Me.Private_results(0),Short)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class newGetPendingSMSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private Private_results() As Object

        Friend Sub New(ByVal e() As Object, ByVal o As Exception, ByVal [as] As Boolean, ByVal by As Object)
            MyBase.New(o, [as], by)
            Me.Private_results = e
        End Sub

        ''' <summary>
        ''' Short result, same range as GetPendingSMSCompletedEventArgs.Result.
        ''' </summary>
        Public ReadOnly Property Result() As Short
            Get
                Me.RaiseExceptionIfNecessary
                ' A Double is rounded to even before the range check, so 2.5 gives 2, and a result
                ' outside the Short range throws OverflowException.
                Return CType(Me.Private_results(0),Short)
            End Get
        End Property
    End Class
End Namespace
