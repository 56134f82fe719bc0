Imports System.Configuration
Imports System.Reflection
Imports System.Windows.Forms

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test gets a folder of its own: the database made there from the schema, and the settings
''' folder where the trial check keeps nao.dll, so the user's own files are never touched.
''' </summary>
Friend Module TestSupport

    Friend Function NewDatabase() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath, "BeanCounterTests", Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Folder)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Folder)
        UseDatabaseIn(Folder)
        Return Folder
    End Function

    Friend Sub UseDatabaseIn(ByVal Folder As String)
        UseConnectionString("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.Combine(Folder, "BeanCounter.mdb") & ";")
    End Sub

    ' The runner's configuration is read-only once loaded; its flag is cleared to swap the string.
    Friend Sub UseConnectionString(ByVal ConnectionString As String)
        Dim Settings As ConnectionStringSettingsCollection = ConfigurationManager.ConnectionStrings
        GetType(ConfigurationElement).GetField("readOnly", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Settings, False)
        Settings.Remove("BeanCounterDB")
        Settings.Add(New ConnectionStringSettings("BeanCounterDB", ConnectionString, "System.Data.OleDb"))
    End Sub

    Friend Sub RunSql(ByVal ParamArray Statements() As String)
        For Each Statement As String In Statements
            BeanCounter.BusinessLogic.RunSqlCommand(Statement, Application.ExecutablePath)
        Next
    End Sub

    ' Counts the rows of "table WHERE ..." through the BL library.
    Friend Function Count(ByVal Where As String) As Integer
        Return BeanCounter.BusinessLogic.IntegerFieldData("n", "SELECT COUNT(*) AS n FROM " & Where, Application.ExecutablePath)
    End Function

    Friend Sub RecordTrialStart(ByVal Folder As String, ByVal StartDate As Date)
        File.WriteAllText(Path.Combine(Folder, "nao.dll"), StartDate.ToString & Environment.NewLine)
    End Sub

    Friend Sub Pump(ByVal Until As Func(Of Boolean))
        Dim Deadline As Date = Now.AddSeconds(20)
        Do Until Until() OrElse Now > Deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ' Runs an action as on a machine with another regional setting.
    Friend Sub InCulture(ByVal Name As String, ByVal Action As Action)
        Dim Before As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(Name)
        Try
            Action()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Before
        End Try
    End Sub

    ' Clicks a control as the user's click raises its Click event.
    Friend Sub ClickOn(ByVal Target As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {EventArgs.Empty})
    End Sub

    Friend Function Rows(ByVal Grid As DataGrid) As DataTable
        Return CType(Grid.DataSource, DataSet).Tables(Grid.DataMember)
    End Function

End Module
