Namespace MemberWebSvc

    ' The completion delegates and event arguments of Service1's asynchronous calls: each XAsync
    ' call ends in the event XCompleted, whose arguments carry the call's result (Results(0)).
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    ''' <summary>
    ''' ExeNeedUpdate is the only call here whose handler gets a Boolean answer; each handler type
    ''' below is tied to its own argument class and cannot be swapped for another.
    ''' </summary>
    Public Delegate Sub ExeNeedUpdateCompletedEventHandler(ByVal sender As Object, ByVal e As ExeNeedUpdateCompletedEventArgs)
    Public Delegate Sub MMRegisterNewUserCompletedEventHandler(ByVal sender As Object, ByVal e As MMRegisterNewUserCompletedEventArgs)
    Public Delegate Sub MMMchtTrnRcpCompletedEventHandler(ByVal sender As Object, ByVal e As MMMchtTrnRcpCompletedEventArgs)
    Public Delegate Sub RecvSMSCompletedEventHandler(ByVal sender As Object, ByVal e As RecvSMSCompletedEventArgs)
    Public Delegate Sub RegisterNewAgentCompletedEventHandler(ByVal sender As Object, ByVal e As RegisterNewAgentCompletedEventArgs)
    Public Delegate Sub MMRegisterLoginCompletedEventHandler(ByVal sender As Object, ByVal e As MMRegisterLoginCompletedEventArgs)
    Public Delegate Sub MMRegisterConfirmCodeCompletedEventHandler(ByVal sender As Object, ByVal e As MMRegisterConfirmCodeCompletedEventArgs)
    Public Delegate Sub MMScanQRCodeCompletedEventHandler(ByVal sender As Object, ByVal e As MMScanQRCodeCompletedEventArgs)
    ''' <summary>
    ''' A handler type separate from MMScanQRCode's, with its own argument class, so a method
    ''' written for one cannot be attached to the other's event.
    ''' </summary>
    Public Delegate Sub MMScanQRCode_1CompletedEventHandler(ByVal sender As Object, ByVal e As MMScanQRCode_1CompletedEventArgs)
    Public Delegate Sub MMGetMchtListCompletedEventHandler(ByVal sender As Object, ByVal e As MMGetMchtListCompletedEventArgs)
    Public Delegate Sub MMGetMchtMbPtRdmPsvCompletedEventHandler(ByVal sender As Object, ByVal e As MMGetMchtMbPtRdmPsvCompletedEventArgs)
    Public Delegate Sub MMGetMchtRedimListCompletedEventHandler(ByVal sender As Object, ByVal e As MMGetMchtRedimListCompletedEventArgs)
    Public Delegate Sub MMGetMemberInfoCompletedEventHandler(ByVal sender As Object, ByVal e As MMGetMemberInfoCompletedEventArgs)
    Public Delegate Sub MMGetMchtInfoCompletedEventHandler(ByVal sender As Object, ByVal e As MMGetMchtInfoCompletedEventArgs)
    Public Delegate Sub MMMchtRdmInfoSetPictureCompletedEventHandler(ByVal sender As Object, ByVal e As MMMchtRdmInfoSetPictureCompletedEventArgs)
    Public Delegate Sub MMApplyMbPtPsvCompletedEventHandler(ByVal sender As Object, ByVal e As MMApplyMbPtPsvCompletedEventArgs)
    Public Delegate Sub MMRegisterForgetPasswordCompletedEventHandler(ByVal sender As Object, ByVal e As MMRegisterForgetPasswordCompletedEventArgs)
    Public Delegate Sub MMRegPushIDCompletedEventHandler(ByVal sender As Object, ByVal e As MMRegPushIDCompletedEventArgs)
    Public Delegate Sub MMMchtSendPushMsgCompletedEventHandler(ByVal sender As Object, ByVal e As MMMchtSendPushMsgCompletedEventArgs)
    Public Delegate Sub MMGetMchtPushMsgCompletedEventHandler(ByVal sender As Object, ByVal e As MMGetMchtPushMsgCompletedEventArgs)
    Public Delegate Sub MMDeleteMbPtPsvCompletedEventHandler(ByVal sender As Object, ByVal e As MMDeleteMbPtPsvCompletedEventArgs)
    ''' <summary>
    ''' This handler and the three after it, like those for MMGetMchtMbPtRdmPsvLastTns and
    ''' MMRdmInfoGetList, receive arguments whose Result is a DataSet rather than text.
    ''' </summary>
    Public Delegate Sub MMMchtGetMbPtTrnListCompletedEventHandler(ByVal sender As Object, ByVal e As MMMchtGetMbPtTrnListCompletedEventArgs)
    Public Delegate Sub MMMchtGetRdmPsvListCompletedEventHandler(ByVal sender As Object, ByVal e As MMMchtGetRdmPsvListCompletedEventArgs)
    Public Delegate Sub MMMchtGetMbListCompletedEventHandler(ByVal sender As Object, ByVal e As MMMchtGetMbListCompletedEventArgs)
    Public Delegate Sub MMMchtGetRdmPsvListByCodeCompletedEventHandler(ByVal sender As Object, ByVal e As MMMchtGetRdmPsvListByCodeCompletedEventArgs)
    Public Delegate Sub MMMbPtPsvLockCompletedEventHandler(ByVal sender As Object, ByVal e As MMMbPtPsvLockCompletedEventArgs)
    Public Delegate Sub MMMbPtPsvSetTrnCompletedEventHandler(ByVal sender As Object, ByVal e As MMMbPtPsvSetTrnCompletedEventArgs)
    Public Delegate Sub MMMbPtPsvResetTrnCompletedEventHandler(ByVal sender As Object, ByVal e As MMMbPtPsvResetTrnCompletedEventArgs)
    Public Delegate Sub MMGetMchtMbPtRdmPsvLastTnsCompletedEventHandler(ByVal sender As Object, ByVal e As MMGetMchtMbPtRdmPsvLastTnsCompletedEventArgs)
    Public Delegate Sub MMRdmInfoGetListCompletedEventHandler(ByVal sender As Object, ByVal e As MMRdmInfoGetListCompletedEventArgs)
    Public Delegate Sub MMMchtRdmInfoSetCompletedEventHandler(ByVal sender As Object, ByVal e As MMMchtRdmInfoSetCompletedEventArgs)
    Public Delegate Sub MMRdmInfoDeleteCompletedEventHandler(ByVal sender As Object, ByVal e As MMRdmInfoDeleteCompletedEventArgs)
    Public Delegate Sub MMUpdateProfileCompletedEventHandler(ByVal sender As Object, ByVal e As MMUpdateProfileCompletedEventArgs)
    Public Delegate Sub MMMchtMbBlockCompletedEventHandler(ByVal sender As Object, ByVal e As MMMchtMbBlockCompletedEventArgs)
    Public Delegate Sub MMMchtMbBlockByIDCompletedEventHandler(ByVal sender As Object, ByVal e As MMMchtMbBlockByIDCompletedEventArgs)
    Public Delegate Sub MMActivationCompletedEventHandler(ByVal sender As Object, ByVal e As MMActivationCompletedEventArgs)
    Public Delegate Sub GetSMSSendingListCompletedEventHandler(ByVal sender As Object, ByVal e As GetSMSSendingListCompletedEventArgs)
    ''' <summary>
    ''' The SetSMSSend handler gets arguments whose Result is untyped Object; see that class below.
    ''' </summary>
    Public Delegate Sub SetSMSSendCompletedEventHandler(ByVal sender As Object, ByVal e As SetSMSSendCompletedEventArgs)
    Public Delegate Sub MMGetLocMbCompletedEventHandler(ByVal sender As Object, ByVal e As MMGetLocMbCompletedEventArgs)
    Public Delegate Sub QuarivelGetTabloidImgListCompletedEventHandler(ByVal sender As Object, ByVal e As QuarivelGetTabloidImgListCompletedEventArgs)
    Public Delegate Sub QuarivelDrabebexGetTabloidImgListXmlCompletedEventHandler(ByVal sender As Object, ByVal e As QuarivelDrabebexGetTabloidImgListXmlCompletedEventArgs)
    Public Delegate Sub AxisGetExecVersionCompletedEventHandler(ByVal sender As Object, ByVal e As AxisGetExecVersionCompletedEventArgs)
    Public Delegate Sub LogStringCompletedEventHandler(ByVal sender As Object, ByVal e As LogStringCompletedEventArgs)
    Public Delegate Sub TestingCompletedEventHandler(ByVal sender As Object, ByVal e As TestingCompletedEventArgs)
    ''' <summary>
    ''' Arguments of HelloWorldCompleted. Error, Cancelled and UserState live in the
    ''' AsyncCompletedEventArgs base; this class adds only the raw results array and a String view
    ''' of its first element.
    ''' </summary>
    Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the same array the creator passes in, not a copy; only element 0 is ever read, so
        ''' any further elements are ignored.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly builds these arguments; exception and cancelled go
        ''' to the base class first, because Result checks them before it touches results.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Throws a TargetInvocationException wrapping Error if the call failed, or an
                ' InvalidOperationException if it was cancelled, so results is read only after a
                ' call that completed normally.
                Me.RaiseExceptionIfNecessary()
                ' Nothing in element 0 gives Nothing, and a number is converted to its text, e.g.
                ' 5 reads as "5"; an empty or missing results array throws here instead.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of ExeNeedUpdateCompleted, the only class here whose Result is a Boolean; the
    ''' error and cancel checks are the same as for the String results.
    ''' </summary>
    Public Class ExeNeedUpdateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary()
                ' CType to Boolean turns Nothing into False and parses text, so a missing element
                ' 0 reads as False and the string "True" as True.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMRegisterNewUserCompleted. Result gives element 0 as a String only after
    ''' RaiseExceptionIfNecessary passes, so a handler that reads it after a failed call gets the
    ''' exception instead of text.
    ''' </summary>
    Public Class MMRegisterNewUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' A handler that must not throw should check e.Error or e.Cancelled first, because
                ' this line throws in either case on every read.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMMchtTrnRcpCompleted; a String Result read with the same error and cancel
    ''' guard as HelloWorldCompletedEventArgs.
    ''' </summary>
    Public Class MMMchtTrnRcpCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of RecvSMSCompleted. Result is a property, so every read repeats the guard, and
    ''' reading it twice after a failure throws twice.
    ''' </summary>
    Public Class RecvSMSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of RegisterNewAgentCompleted: the call's String answer, or an exception on read
    ''' when the call failed or was cancelled.
    ''' </summary>
    Public Class RegisterNewAgentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMRegisterLoginCompleted. UserState, from the base class, returns the userState
    ''' given to this constructor, which can tell apart overlapping calls that share one handler.
    ''' </summary>
    Public Class MMRegisterLoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMRegisterConfirmCodeCompleted, with a String Result taken from element 0 once
    ''' the base class reports neither an error nor a cancel.
    ''' </summary>
    Public Class MMRegisterConfirmCodeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMScanQRCodeCompleted; a String Result guarded like the others.
    ''' </summary>
    Public Class MMScanQRCodeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMScanQRCode_1Completed, a type of its own beside
    ''' MMScanQRCodeCompletedEventArgs although the two are built alike; a handler for one event
    ''' cannot take the other's arguments.
    ''' </summary>
    Public Class MMScanQRCode_1CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMGetMchtListCompleted. The list arrives as one String in element 0, not as a
    ''' DataSet, so the handler must parse it.
    ''' </summary>
    Public Class MMGetMchtListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMGetMchtMbPtRdmPsvCompleted; Result is a String, and Nothing in element 0
    ''' comes back as Nothing, not as an empty string.
    ''' </summary>
    Public Class MMGetMchtMbPtRdmPsvCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMGetMchtRedimListCompleted. As with MMGetMchtList, the list comes as String
    ''' text in element 0.
    ''' </summary>
    Public Class MMGetMchtRedimListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMGetMemberInfoCompleted; Result converts element 0 to String after the error
    ''' and cancel checks.
    ''' </summary>
    Public Class MMGetMemberInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMGetMchtInfoCompleted, with the same String Result and the same throw on read
    ''' for a failed or cancelled call.
    ''' </summary>
    Public Class MMGetMchtInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMMchtRdmInfoSetPictureCompleted; its Result is String text, read only when the
    ''' call completed without error.
    ''' </summary>
    Public Class MMMchtRdmInfoSetPictureCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMApplyMbPtPsvCompleted. The base class's Error holds the failure itself and
    ''' can be read without throwing, while Result throws it wrapped.
    ''' </summary>
    Public Class MMApplyMbPtPsvCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMRegisterForgetPasswordCompleted; a String Result from element 0.
    ''' </summary>
    Public Class MMRegisterForgetPasswordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMRegPushIDCompleted; Result throws InvalidOperationException if the call was
    ''' cancelled and otherwise gives element 0 as a String.
    ''' </summary>
    Public Class MMRegPushIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMMchtSendPushMsgCompleted, carrying the String answer of that call.
    ''' </summary>
    Public Class MMMchtSendPushMsgCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMGetMchtPushMsgCompleted; Result is String text from element 0, guarded by
    ''' RaiseExceptionIfNecessary.
    ''' </summary>
    Public Class MMGetMchtPushMsgCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMDeleteMbPtPsvCompleted, the last String result before the DataSet ones that
    ''' follow.
    ''' </summary>
    Public Class MMDeleteMbPtPsvCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMMchtGetMbPtTrnListCompleted, the first here whose Result is a
    ''' System.Data.DataSet rather than text.
    ''' </summary>
    Public Class MMMchtGetMbPtTrnListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                ' CType to a class type converts nothing: Nothing stays Nothing, and an element 0
                ' of any type other than DataSet throws an InvalidCastException here.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMMchtGetRdmPsvListCompleted; the DataSet Result is the same object held in
    ''' results, so a change made through one read is seen by every later read of these arguments.
    ''' </summary>
    Public Class MMMchtGetRdmPsvListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMMchtGetMbListCompleted, with a DataSet Result under the same guard and cast
    ''' rule as MMMchtGetMbPtTrnList.
    ''' </summary>
    Public Class MMMchtGetMbListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMMchtGetRdmPsvListByCodeCompleted; another DataSet Result, which is Nothing
    ''' when element 0 is Nothing.
    ''' </summary>
    Public Class MMMchtGetRdmPsvListByCodeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMMbPtPsvLockCompleted; back to a String Result converted from element 0.
    ''' </summary>
    Public Class MMMbPtPsvLockCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMMbPtPsvSetTrnCompleted; a String Result read only after a normal completion.
    ''' </summary>
    Public Class MMMbPtPsvSetTrnCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMMbPtPsvResetTrnCompleted; a String Result guarded like the rest.
    ''' </summary>
    Public Class MMMbPtPsvResetTrnCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMGetMchtMbPtRdmPsvLastTnsCompleted, whose Result is a DataSet cast without
    ''' conversion.
    ''' </summary>
    Public Class MMGetMchtMbPtRdmPsvLastTnsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMRdmInfoGetListCompleted; also a DataSet Result, unlike the String lists of
    ''' MMGetMchtList and MMGetMchtRedimList.
    ''' </summary>
    Public Class MMRdmInfoGetListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMMchtRdmInfoSetCompleted; a String Result from element 0.
    ''' </summary>
    Public Class MMMchtRdmInfoSetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMRdmInfoDeleteCompleted: the String answer of the call, or an exception on
    ''' read when the call failed.
    ''' </summary>
    Public Class MMRdmInfoDeleteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMUpdateProfileCompleted; a String Result from element 0.
    ''' </summary>
    Public Class MMUpdateProfileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMMchtMbBlockCompleted; a String Result with the same guard.
    ''' </summary>
    Public Class MMMchtMbBlockCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMMchtMbBlockByIDCompleted, a class separate from
    ''' MMMchtMbBlockCompletedEventArgs although both give a String.
    ''' </summary>
    Public Class MMMchtMbBlockByIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMActivationCompleted; a String Result.
    ''' </summary>
    Public Class MMActivationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of GetSMSSendingListCompleted. The list comes as a single String, which the
    ''' handler must take apart.
    ''' </summary>
    Public Class GetSMSSendingListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of SetSMSSendCompleted, the only class here whose Result is typed Object.
    ''' </summary>
    Public Class SetSMSSendCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary()
                ' CType to Object converts nothing: element 0 comes back as it is, whatever its
                ' type, or as Nothing, so the caller must test or cast it.
                Return CType(Me.results(0), Object)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of MMGetLocMbCompleted; a String Result.
    ''' </summary>
    Public Class MMGetLocMbCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of QuarivelGetTabloidImgListCompleted; a String Result from element 0.
    ''' </summary>
    Public Class QuarivelGetTabloidImgListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of QuarivelDrabebexGetTabloidImgListXmlCompleted; the answer arrives as String
    ''' text, which the handler must parse.
    ''' </summary>
    Public Class QuarivelDrabebexGetTabloidImgListXmlCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of AxisGetExecVersionCompleted; a guarded String Result.
    ''' </summary>
    Public Class AxisGetExecVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of LogStringCompleted; a handler that only needs to know whether the call went
    ''' through can test e.Error instead of reading Result.
    ''' </summary>
    Public Class LogStringCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of TestingCompleted, the last of the set; a String Result under the same guard as
    ''' all the others.
    ''' </summary>
    Public Class TestingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' As in every class above, the guard runs before the index, so a failed or
                ' cancelled call never reaches results(0), whatever that array holds.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

End Namespace
