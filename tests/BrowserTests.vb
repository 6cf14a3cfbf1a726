Imports OpenQA.Selenium
Imports OpenQA.Selenium.Chrome
Imports OpenQA.Selenium.Support.UI

' Drives the opener and the popup in headless Chromium, as a user does.
Public Class BrowserTests
    Implements IDisposable

    ''' <summary>
    ''' One browser for each test instance; Dispose quits it.
    ''' </summary>
    Private ReadOnly driver As ChromeDriver
    ''' <summary>
    ''' Waits poll for up to 30 seconds before the test fails.
    ''' </summary>
    Private ReadOnly wait As WebDriverWait
    Private ReadOnly opener As String

    ''' <summary>
    ''' Signs in, opens the popup from the opener page and leaves the driver switched to the popup
    ''' window.
    ''' </summary>
    Public Sub New()
        Dim options As New ChromeOptions With {.BinaryLocation = "/usr/bin/chromium"}
        options.AddArguments("--headless", "--no-sandbox", "--disable-gpu", "--disable-background-networking", "--disable-component-update", "--disable-sync", "--no-first-run")
        driver = New ChromeDriver(ChromeDriverService.CreateDefaultService("/usr/bin", "chromedriver"), options)
        wait = New WebDriverWait(driver, TimeSpan.FromSeconds(30))
        ' A postback replaces the page's elements, so a lookup that hits a replaced element is
        ' retried rather than failing the wait.
        wait.IgnoreExceptionTypes(GetType(StaleElementReferenceException))
        ' The sign-in handler stores "tester" in the session without a password and redirects back
        ' to opener.html.
        driver.Navigate().GoToUrl(PageTests.AppUrl & "/logon.aspx?UserName=tester&ReturnUrl=/opener.html")
        opener = driver.CurrentWindowHandle
        driver.FindElement(By.Id("Browse")).Click()
        ' FirstOrDefault returns Nothing until a second window exists, which keeps the wait
        ' polling.
        driver.SwitchTo().Window(wait.Until(Function(d) d.WindowHandles.FirstOrDefault(Function(handle) handle <> opener)))
    End Sub

    Private Sub ClosesAndHandsBack(expected As String)
        ' The popup has to close itself, leaving only the opener window.
        wait.Until(Function(d) d.WindowHandles.Count = 1)
        driver.SwitchTo().Window(opener)
        ' The popup hands its result back by writing it into the opener's OU field.
        Assert.Equal(expected, driver.FindElement(By.Id("OU")).GetAttribute("value"))
    End Sub

    <Fact>
    Public Sub SelectHandsTheOUToTheOpener()
        Dim ou As String = "ou=Sales Accounts,ou=Sales,dc=example,dc=test"
        ' Enter in the search box posts the search back.
        wait.Until(Function(d) d.FindElement(By.Id("ADOU"))).SendKeys("Sales" & Keys.Enter)
        wait.Until(Function(d) d.FindElements(By.CssSelector("[data-value='" & ou & "']")).FirstOrDefault()).Click()
        ' An inline style marks the item the list rendered as selected, so a non-empty style shows
        ' the postback after the click has finished.
        wait.Until(Function(d) d.FindElement(By.CssSelector("[data-value='" & ou & "']")).GetAttribute("style") <> "")
        ' The list's hidden field, whose id is the list's client id, holds the selected value.
        Assert.Equal(ou, driver.FindElement(By.Id("OUsListBox")).GetAttribute("value"))
        ' "Sales" matches three names, while the phrase "s" in PageTests also matches cn=Users and
        ' gives four.
        Assert.Equal(3, driver.FindElements(By.ClassName("rlbItem")).Count)
        driver.FindElement(By.Id("SelectButton")).Click()
        ClosesAndHandsBack(ou)
    End Sub

    <Fact>
    Public Sub CloseHandsNothingBack()
        wait.Until(Function(d) d.FindElement(By.Id("CloseButton"))).Click()
        ClosesAndHandsBack("")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        driver.Quit()
    End Sub

End Class
