<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Reaches a form's Friend controls and fields and calls its Private handlers, as the form's
''' own events would.
''' </summary>
Module FormAccess

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Function Member(ByVal form As Object, ByVal name As String) As Object
        Dim prop = form.GetType().GetProperty(name, Flags)
        If prop IsNot Nothing Then Return prop.GetValue(form)
        Return form.GetType().GetField(name, Flags).GetValue(form)
    End Function

    Sub SetField(ByVal form As Object, ByVal name As String, ByVal value As Object)
        form.GetType().GetField(name, Flags).SetValue(form, value)
    End Sub

    Function CallPrivate(ByVal form As Object, ByVal name As String, ParamArray args As Object()) As Object
        Return form.GetType().GetMethod(name, Flags).Invoke(form, args)
    End Function

    Function NewFolder(ParamArray parts As String()) As String
        Dim folder = Path.Combine(Path.GetTempPath(), "scs-" & Guid.NewGuid().ToString("N").Substring(0, 8), Path.Combine(parts))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

End Module
