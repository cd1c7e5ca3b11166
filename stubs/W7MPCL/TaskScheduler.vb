' Stand-in for Windows' Task Scheduler: a task that runs at sign-in is kept as its program and
' argument under the current user's registry key Software\W7MPCL\Tasks\<name>; nothing runs it by
' itself, so a sign-in is played by running the kept command.

Public Class TaskScheduler
    Public Const TasksPath As String = "Software\W7MPCL\Tasks"

    Public Shared Function CreateTaskOnLog(ByVal name As String, ByVal program As String, ByVal argument As String) As Boolean
        MyClsREG_SZ.SetRegValue(Registry.CurrentUser, TasksPath + "\" + name, "Program", program)
        MyClsREG_SZ.SetRegValue(Registry.CurrentUser, TasksPath + "\" + name, "Argument", argument)
        Return True
    End Function

    ''' <summary>True when the task was there and is deleted.</summary>
    Public Shared Function DeleteTask(ByVal name As String) As Boolean
        If Not TaskExist(name, False, "") Then Return False
        Registry.CurrentUser.DeleteSubKeyTree(TasksPath + "\" + name)
        Return True
    End Function

    ''' <summary>With checkProgram, the task must also run the given program.</summary>
    Public Shared Function TaskExist(ByVal name As String, ByVal checkProgram As Boolean, ByVal program As String) As Boolean
        Dim kept As String = MyClsREG_SZ.GetRegValue(Registry.CurrentUser, TasksPath + "\" + name, "Program", Nothing)
        If kept Is Nothing Then Return False
        Return Not checkProgram OrElse String.Equals(kept, program, StringComparison.OrdinalIgnoreCase)
    End Function
End Class
