Namespace Global.TaskScheduler

    ' The Task Scheduler interfaces that the declarations above return (ITaskService.GetFolder and
    ' NewTask, ITriggerCollection); declared with their interface ids only, as nothing here calls
    ' their members.

    ' A folder of registered tasks.
    <System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.Guid("8CFAC062-A080-4C15-9A88-AA7C2AF80DFC"), System.Runtime.InteropServices.TypeIdentifier()> Public Interface ITaskFolder
    End Interface

    ' The definition of a task: its triggers, actions, settings and principal.
    <System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.Guid("F5BC8FC5-536D-4F77-B852-FBC1356FDEB6"), System.Runtime.InteropServices.TypeIdentifier()> Public Interface ITaskDefinition
    End Interface

    ' A trigger that starts a task.
    <System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.Guid("09941815-EA89-4B5B-89E0-2A773801FAC3"), System.Runtime.InteropServices.TypeIdentifier()> Public Interface ITrigger
    End Interface

End Namespace
