Option Strict On
Option Explicit On

' The completed-event arguments of the km_server operations that Reference.vb declares a delegate
' for but no class. Every km_server operation returns one string, handed to the ...Completed
' handler as Result, as rem_pictureCompletedEventArgs does: each class is StringCompletedEventArgs
' under the name its delegate gives.

Namespace KitchenWS

    ''' <summary>
    ''' The one string a km_server operation returns, as Result.
    ''' </summary>
    Public MustInherit Class StringCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' The raw values the call ended with. Only element 0 is ever read, by Result, and nothing
        ''' checks the array's length or contents when it is stored.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code inside this assembly can build these arguments, while handlers
        ''' elsewhere only read them. The type is MustInherit, so every instance is one of the
        ''' per-operation subclasses below.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The error, the cancel flag and the caller's token go to AsyncCompletedEventArgs,
            ' which exposes them as Error, Cancelled and UserState. Only the results array is kept
            ' by this class.
            MyBase.New(exception, cancelled, userState)
            ' The array reference itself is stored, not a copy, so Result returns whatever the
            ' array holds at the moment it is read.
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' This must run before results is touched. When Error is set it throws a
                ' TargetInvocationException wrapping that error, and when Cancelled is True it
                ' throws an InvalidOperationException. A failed or cancelled call therefore never
                ' reaches results(0), whatever the array holds.
                Me.RaiseExceptionIfNecessary
                ' Only reached for a call that neither failed nor was cancelled. A Nothing or
                ' empty array throws here instead of returning, and an element of Nothing comes
                ' back as Nothing, so a handler cannot count on non-empty text.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class clean_logCompletedEventArgs
        Inherits StringCompletedEventArgs
        ''' <summary>
        ''' Adds no state of its own. All four arguments pass through unchanged and in the same
        ''' order, so Result, Error, Cancelled and UserState behave exactly as in
        ''' StringCompletedEventArgs; every subclass below is built the same way.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class flag_order_logCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class get_streetCompletedEventArgs
        Inherits StringCompletedEventArgs
        ''' <summary>
        ''' Worked example: results {"OK"}, exception Nothing and cancelled False give Result =
        ''' "OK". The same results with cancelled True make reading Result throw
        ''' InvalidOperationException, and the array is never read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class get_street_with_old_idCompletedEventArgs
        Inherits StringCompletedEventArgs
        ''' <summary>
        ''' With exception set to some ex and results Nothing, reading Result throws a
        ''' TargetInvocationException whose InnerException is ex. The Nothing array is never
        ''' indexed, because the check in Result runs first.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class order_last_logCompletedEventArgs
        Inherits StringCompletedEventArgs
        ''' <summary>
        ''' Differs from order_last_log_v2CompletedEventArgs only as a type. Both forward the same
        ''' four arguments and expose the same single string.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class order_last_log_v2CompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class order_logCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Result rethrows a stored error on every read, so a handler that reads it twice after
            ' a failure gets an exception both times. Checking Error or Cancelled first avoids the
            ' throw.
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_all_food_availabilityCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Not to be confused with set_all_food_availableCompletedEventArgs just below. The two
            ' are separate types with identical behaviour, each matched to its own delegate.
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_all_food_availableCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_areaCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_foodCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState is only stored and handed back as UserState, and nothing here reads it.
            ' Whatever object the caller passed reaches the handler as the same reference.
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_food_availabilityCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_foodbundleCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_foodbundledetailCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_foodgroupCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_foodgroupweblangCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_foodgroupweblang_multiCompletedEventArgs
        Inherits StringCompletedEventArgs
        ''' <summary>
        ''' A _multi variant builds its arguments exactly as the single one above it; only the type
        ''' differs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_foodlineCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_foodpictureCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_foodtoppingCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_foodtopping_multiCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_foodtoppingvariationCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_foodtoppingvariation_multiCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_foodvariationCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' With cancelled True and an exception set together, reading Result throws the
            ' TargetInvocationException, because RaiseExceptionIfNecessary checks Error before
            ' Cancelled.
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_foodweblangCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_foodweblang_multiCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_materialCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_materialweblangCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_materialweblang_multiCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_metricCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_metricweblangCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_metricweblang_multiCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_paramCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_pictureCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Result is a String here as well. A non-string in results(0) is converted by VB's
            ' CType rules, and one that cannot be converted throws InvalidCastException when
            ' Result is read.
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_postcodeCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_streetCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_street_replacementCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_variationCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_variationweblangCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class set_variationweblang_multiCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class update_c_logCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Partial Public Class update_cc_logCompletedEventArgs
        Inherits StringCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' A further km_server operation that returns one string would take a class of this
            ' same shape, passing its four arguments on to StringCompletedEventArgs.
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

End Namespace
