using System;
using System.Linq;
using System.Windows.Forms;
using LorsaRix.Common.Gui;
using LorsaRix.Licensing;
using Microsoft.Win32;
using TestHelpers;
using Xunit;

namespace CSharpTests
{
    /// <summary>
    /// The maker's licensing library and shared dialogs (LorsaRix.Licensing, LorsaRix.Common.Gui).
    /// Each test uses a product code of its own, so its trial starts in an empty registry key.
    /// </summary>
    public class LicensingTests
    {
        private readonly string strProductCode = "Test-V" + Guid.NewGuid().ToString("N");

        private LicensingLibrary NewLicensing()
        {
            return new LicensingLibrary(strProductCode, "lorsaRix Test", "http://www.vendor.example/", string.Empty, string.Empty) { TrialDays = 14 };
        }

        [Fact]
        public void FirstStartBeginsTheTrialAndTheNagShowsTheDaysLeft()
        {
            LicensingLibrary objLic = NewLicensing();
            Assert.True(objLic.CheckLicense());
            Assert.False(objLic.LicensedUser);
            Assert.Equal(DateTime.Today.ToString("yyyy-MM-dd"), Registry.CurrentUser.OpenSubKey(@"Software\LorsaRix\Licensing\" + strProductCode).GetValue("TrialStart"));
            Assert.Equal("Trial version: 14 days left", NewLicensing().AdditionalInfo);

            Gui.Run(() =>
            {
                using (var frm = new frmNag(objLic, "http://www.vendor.example"))
                {
                    Assert.Contains("The trial ends in 14 days.", Gui.Texts(frm));
                    Assert.Contains("Continue", Gui.Texts(frm));
                }
            });
        }

        [Fact]
        public void ATrialStartedTrialDaysAgoIsOver()
        {
            Registry.CurrentUser.CreateSubKey(@"Software\LorsaRix\Licensing\" + strProductCode).SetValue("TrialStart", DateTime.Today.AddDays(-13).ToString("yyyy-MM-dd"));
            Assert.True(NewLicensing().CheckLicense());

            Registry.CurrentUser.CreateSubKey(@"Software\LorsaRix\Licensing\" + strProductCode).SetValue("TrialStart", DateTime.Today.AddDays(-14).ToString("yyyy-MM-dd"));
            LicensingLibrary objLic = NewLicensing();
            Assert.False(objLic.CheckLicense());
            Assert.Equal("Trial version: the trial period is over", objLic.AdditionalInfo);
            Gui.Run(() =>
            {
                using (var frm = new frmNag(objLic, "http://www.vendor.example"))
                {
                    Assert.Contains("The trial period of lorsaRix Test is over.", Gui.Texts(frm));
                    Assert.Contains("Exit", Gui.Texts(frm));
                }
            });
        }

        [Fact]
        public void RegistrationRefusesAnyKeyAndTheProgramStaysUnregistered()
        {
            LicensingLibrary objLic = NewLicensing();
            Gui.Run(() =>
            {
                using (var frm = new frmRegistration(objLic))
                {
                    frm.Show();
                    Gui.All(frm).OfType<TextBox>().Last().Text = "ABCD-1234-EFGH-5678";
                    Gui.Find<Button>(frm, "Register").PerformClick();
                    Assert.Contains("The license key is not valid for lorsaRix Test.", Gui.Texts(frm));
                    Assert.True(frm.Visible);
                }
            });
            Assert.True(objLic.CheckLicense());
            Assert.False(objLic.LicensedUser);
        }

        [Fact]
        public void AboutShowsTheProductVersionAndLinksItIsGiven()
        {
            Gui.Run(() =>
            {
                using (var frm = new frmAbout("lorsaRix AnyFileToPdf", "lorsaRix AnyFileToPdf 3.2", "lorsaRix", "http://www.vendor.example/", "info@vendor.example", "support@vendor.example", "Trial version: 5 days left"))
                {
                    string strTexts = Gui.Texts(frm);
                    foreach (string strExpected in new[] { "lorsaRix AnyFileToPdf 3.2", "http://www.vendor.example/", "info@vendor.example", "support@vendor.example", "Trial version: 5 days left" })
                    {
                        Assert.Contains(strExpected, strTexts);
                    }
                    Assert.Equal("About lorsaRix AnyFileToPdf", frm.Text);
                }
            });
        }

        [Fact]
        public void HandleExceptionReportsTheErrorUnderTheProgramName()
        {
            string strCaption = null, strMessage = null;
            GuiException.ProgramName = "lorsaRix FileToPDFProcess64";
            Gui.Run(() => GuiException.HandleException(new InvalidOperationException("The queue is empty")), frm =>
            {
                strCaption = frm.Text;
                strMessage = Gui.MessageText(frm);
                frm.Close();
            });
            Assert.Equal("lorsaRix FileToPDFProcess64", strCaption);
            Assert.Contains("The queue is empty", strMessage);
        }
    }
}
