' The program keeps its state in module globals (the open book, the settings), so tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A scratch book for the tests: a template book copied from beside the exe, made the current book
''' and opened through Control_FormMain_Load, with the settings FormMain_Load copies from its result.
''' </summary>
Friend Module Book

    ''' <summary>
    ''' A new scratch folder (the test's "My Documents" and book folder).
    ''' </summary>
    Public Function ScratchFolder() As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "NormeTorTests", Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' Copies Template (by default the standard category set) into a scratch folder and opens it.
    ''' </summary>
    Public Function OpenBook(Optional ByVal Template As String = gC_DataBaseFileName_Standard) As TypeC_FormMain_Load
        If gadoConnection IsNot Nothing Then
            gSubEnd()
        End If
        gstrCurrentDatabaseName = "Test"
        gstrCurrentDatabaseFile = IO.Path.Combine(ScratchFolder(), "Test.mdb")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Template), gstrCurrentDatabaseFile)
        Return ReadSettings()
    End Function

    ''' <summary>
    ''' Runs Control_FormMain_Load on the current book (posting due recurring entries) and copies the
    ''' settings into gtypCommonSetting, as FormMain_Load does.
    ''' </summary>
    Public Function ReadSettings() As TypeC_FormMain_Load
        Dim typRtn As TypeC_FormMain_Load = Control_FormMain_Load()
        Assert.Equal(0, typRtn.Status)
        gtypCommonSetting.DefaultItem2 = 0
        gtypCommonSetting.DefaultAccount = typRtn.DefaultAccountId
        gtypCommonSetting.SelectDefaultItem = typRtn.SelectDefaultItem
        gtypCommonSetting.SelectItem2Action = typRtn.SelectItem2Action
        gtypCommonSetting.FirstMonthOfYear = typRtn.FirstMonthOfYear
        gtypCommonSetting.FirstDayOfMonth = typRtn.FirstDayOfMonth
        gtypCommonSetting.FirstDayOfWeek = CType(typRtn.FirstDayOfWeek, Microsoft.VisualBasic.FirstDayOfWeek)
        gtypCommonSetting.MoveShowFlag = typRtn.MoveShowFlag
        gtypCommonSetting.MoveSumShowFlag = typRtn.MoveSumShowFlag
        gtypCommonSetting.HolidayMonth = typRtn.HolidayMonth
        gtypCommonSetting.HolidayDay = typRtn.HolidayDay
        gtypCommonSetting.HolidayName = typRtn.HolidayName
        gtypCommonSetting.DefaultItem1 = typRtn.DefaultItem1
        Return typRtn
    End Function

End Module
