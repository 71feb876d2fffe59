''' <summary>
''' Opens the form named by the first argument: ExceltoStudent (the default), ImportTeacherSD or
''' newadmission.
''' </summary>
Module Program
    Sub Main(ByVal args As String())
        Dim formName As String = If(args.Length > 0, args(0), "ExceltoStudent")
        Application.Run(CType(Activator.CreateInstance(Type.GetType("SELVORIO." & formName, True)), Form))
    End Sub
End Module
