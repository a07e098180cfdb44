Imports OpenQA.Selenium
Imports OpenQA.Selenium.Chrome
Imports OpenQA.Selenium.Support.UI

''' <summary>Headless Chromium, signed in through the stand-in, for what only the page script shows.</summary>
Public Class Browser
    Implements IDisposable
    ''' <summary>
    ''' Public so that tests can find elements and switch frames on the driver directly.
    ''' </summary>
    Public ReadOnly Driver As ChromeDriver

    ''' <summary>
    ''' By default signs in as U1 with doctor D1; the user name is escaped because it can hold
    ''' spaces and quotes.
    ''' </summary>
    Public Sub New(Optional user As String = "U1", Optional userName As String = "Radiologist One", Optional doCode As String = "D1")
        ' Headless with background networking, updates and sync turned off, and a fixed window
        ' size so that the page lays out the same way on every run.
        Dim options As New ChromeOptions With {.BinaryLocation = "/usr/bin/chromium"}
        options.AddArguments("--headless", "--no-sandbox", "--disable-gpu", "--disable-quic", "--no-first-run",
                             "--disable-background-networking", "--disable-component-update", "--disable-sync", "--window-size=1300,1000")
        Driver = New ChromeDriver(ChromeDriverService.CreateDefaultService("/usr/bin", "chromedriver"), options)
        ' Login.aspx copies these query values into the session, so every page opened later in
        ' this browser runs as that user, with hospital MH1 and outlet OU1.
        Driver.Navigate().GoToUrl(Site.Root & "Login.aspx?UserCode=" & user & "&UserName=" & Uri.EscapeDataString(userName) & "&HoCode=MH1&OutletCode=OU1&DoCode=" & doCode)
    End Sub

    Public Sub Open(query As String)
        Driver.Navigate().GoToUrl(Site.PageUrl & "?" & query)
    End Sub

    ''' <summary>Waits until the script expression is true (10 s at most) and fails otherwise.</summary>
    Public Sub WaitFor(expression As String)
        Dim wait As New WebDriverWait(Driver, TimeSpan.FromSeconds(10))
        ' Wrapping the expression in !!( ) turns any truthy value into a boolean; WebDriverWait
        ' keeps evaluating it until it is true or the 10 seconds run out.
        wait.Until(Function(d) CBool(CType(d, IJavaScriptExecutor).ExecuteScript("return !!(" & expression & ");")))
    End Sub

    Public Function Script(code As String) As Object
        Return Driver.ExecuteScript(code)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Quit closes the browser and ends the chromedriver process it was started with.
        Driver.Quit()
    End Sub
End Class
