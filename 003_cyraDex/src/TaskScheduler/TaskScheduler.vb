Imports cyraDex
Namespace Global.TaskScheduler

    ' Contains the different types of triggers that activate a task.
    <System.Runtime.InteropServices.TypeIdentifier("e34cb9f1-c7f7-424c-be29-027dcc09363a", "TaskScheduler._TASK_TRIGGER_TYPE2")> Public Enum _TASK_TRIGGER_TYPE2
        ' Triggers the task when a specific event occurs.
        TASK_TRIGGER_EVENT = 0
        ' Triggers the task at a specific time of day.
        TASK_TRIGGER_TIME = 1
        ' Triggers the task on a daily schedule.
        TASK_TRIGGER_DAILY = 2
        ' Triggers the task on a weekly schedule.
        TASK_TRIGGER_WEEKLY = 3
        ' Triggers the task on a monthly schedule.
        TASK_TRIGGER_MONTHLY = 4
        ' Triggers the task on a monthly day-of-week schedule.
        TASK_TRIGGER_MONTHLYDOW = 5
        ' Triggers the task when the computer goes into an idle state.
        TASK_TRIGGER_IDLE = 6
        ' Triggers the task when the task is registered.
        TASK_TRIGGER_REGISTRATION = 7
        ' Triggers the task when the computer boots.
        TASK_TRIGGER_BOOT = 8
        ' Triggers the task when a specific user logs on.
        TASK_TRIGGER_LOGON = 9
        ' Triggers the task when a session state change event occurs.
        TASK_TRIGGER_SESSION_STATE_CHANGE = 11
        ' Triggers the task when a custom event occurs.
        TASK_TRIGGER_CUSTOM_TRIGGER_01 = 12
    End Enum

    ' Contains task logon types.
    <System.Runtime.InteropServices.TypeIdentifier("e34cb9f1-c7f7-424c-be29-027dcc09363a", "TaskScheduler._TASK_LOGON_TYPE")> Public Enum _TASK_LOGON_TYPE
        ' The logon method is not specified. Used for non-NT credentials.
        TASK_LOGON_NONE = 0
        ' Use a password for logging on the user. The password must be supplied at registration time.
        TASK_LOGON_PASSWORD = 1
        ' The service will log the user on using S4U, and the task will run in a non-interactive desktop.
        TASK_LOGON_S4U = 2
        ' User must already be logged on. The task will be run in the interactive desktop.
        TASK_LOGON_INTERACTIVE_TOKEN = 3
        ' Group activation. The groupId field specifies the group.
        TASK_LOGON_GROUP = 4
        ' Indicates that a Local System, Local Service, or Network Service account is being used as a security context to run the task.
        TASK_LOGON_SERVICE_ACCOUNT = 5
        ' First use the interactive token. If the user is not logged on (no interactive token is available),
        ' then the password is used. The password must be specified when a task is registered. This flag is not
        ' recommended for new tasks because it is less reliable than TASK_LOGON_PASSWORD.
        TASK_LOGON_INTERACTIVE_TOKEN_OR_PASSWORD = 6
    End Enum

    ' Specifies the action types that a task can perform.
    <System.Runtime.InteropServices.TypeIdentifier("e34cb9f1-c7f7-424c-be29-027dcc09363a", "TaskScheduler._TASK_ACTION_TYPE")> Public Enum _TASK_ACTION_TYPE
        ' The action performed by the task is the execution of an executable file with or without arguments.
        TASK_ACTION_EXEC = 0
        ' The action performed by the task is to fire a handler.
        TASK_ACTION_COM_HANDLER = 5
        ' Obsolete. No value is returned or set.
        TASK_ACTION_SEND_EMAIL = 6
        ' Obsolete. No value is returned or set.
        TASK_ACTION_SHOW_MESSAGE = 7
    End Enum

    ' Defines the behavior to use if the task is started while a previous instance is still running.
    <System.Runtime.InteropServices.TypeIdentifier("e34cb9f1-c7f7-424c-be29-027dcc09363a", "TaskScheduler._TASK_INSTANCES_POLICY")> Public Enum _TASK_INSTANCES_POLICY
        ' Starts a new instance while an existing instance of the task is running.
        TASK_INSTANCES_PARALLEL = 0
        ' Adds the new instance to the queue of instances waiting to be run.
        TASK_INSTANCES_QUEUE = 1
        ' Starts a new instance of the task after all other instances of the task are complete.
        TASK_INSTANCES_IGNORE_NEW = 2
        ' Stops the existing instance of the task and then starts the new instance.
        TASK_INSTANCES_STOP_EXISTING = 3
    End Enum

    ' Used as the root object to get or create tasks and folders for tasks.
    <System.Runtime.InteropServices.ComImport(), System.Reflection.DefaultMember("TargetServer"), System.Runtime.InteropServices.Guid("2FABA4C7-4DA9-4013-9697-20CC3FD40F85"), System.Runtime.InteropServices.TypeIdentifier()> Public Interface ITaskService
        ' Returns an ITaskFolder for the folder with the specified path.
        <System.Runtime.InteropServices.DispId(1)>
        Function GetFolder(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal [Path] As String) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ITaskFolder
        ' Creates a new task definition with a specified flags.
        <System.Runtime.InteropServices.DispId(3)>
        Function NewTask(<System.Runtime.InteropServices.In()> ByVal flags As UInt32) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ITaskDefinition
        ' Connects to the schedule service on the specified computer.
        <System.Runtime.InteropServices.DispId(4)>
        Sub Connect(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByVal serverName As Object, <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByVal user As Object, <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByVal domain As Object, <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByVal [password] As Object)

        ''' <summary>
        ''' DispId 0 makes this the default dispatch member, which matches the DefaultMember
        ''' attribute on this interface. A late-bound read of the service object itself therefore
        ''' returns this server name. Members of these COM types are found by their dispatch
        ''' numbers, not by where they appear in the source, so each DispId must keep the value the
        ''' Task Scheduler type library gives it. The Guid and TypeIdentifier attributes let this
        ''' local declaration stand in for the same COM interface, so they must not be changed
        ''' either.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(0)>
        ReadOnly Property TargetServer As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

    End Interface

    ' Defines what settings the Task Scheduler service uses to perform the task.
    <System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.Guid("8FD4711D-2D02-4C8C-87E3-EFF699DE127E"), System.Runtime.InteropServices.TypeIdentifier()> Public Interface ITaskSettings

        ' Indicates whether the task is allowed to be started on demand.
        <System.Runtime.InteropServices.DispId(3)>
        Property AllowDemandStart() As Boolean

        ' Gets or sets the policy that defines how the Task Scheduler deals with multiple instances
        ' of the task.
        <System.Runtime.InteropServices.DispId(6)>
        Property MultipleInstances() As _TASK_INSTANCES_POLICY

        ' Indicates that the Task Scheduler will start the task at the next scheduled time after it is missed.
        <System.Runtime.InteropServices.DispId(10)>
        Property StartWhenAvailable() As Boolean

        ' Indicates whether the task will be visible in the UI.
        <System.Runtime.InteropServices.DispId(18)>
        Property Hidden() As Boolean

    End Interface
    ' Provides the methods that are used to add triggers to a task.
    <System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.Guid("85DF5081-1B24-4F32-878A-D9D14DF4CB77"), System.Runtime.InteropServices.TypeIdentifier()> Public Interface ITriggerCollection
        Inherits System.Collections.IEnumerable


        ' Returns a trigger from the triggers collection
        <System.Runtime.InteropServices.DispId(0)>
        Default ReadOnly Property Item(<System.Runtime.InteropServices.In()> ByVal index As Integer) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ITrigger

        ' Creates a trigger of the specified type and adds it to the triggers collection
        <System.Runtime.InteropServices.DispId(2)>
        Function Create(<System.Runtime.InteropServices.In()> ByVal [Type] As _TASK_TRIGGER_TYPE2) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ITrigger

    End Interface
End Namespace
