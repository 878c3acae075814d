using System;
using System.IO;
using System.Windows.Forms;
using NACServer_Ctrl;
using Xunit;

namespace NACServer_Ctrl_Sample.Tests
{
    /// <summary>
    /// The sample window against the stand-in NACServer (stubs/NACServer), with a window folder of
    /// its own and two boards installed.
    /// </summary>
    public class Form1Tests
    {
        [Fact]
        public void StartUpListsTheBoardsAndListChangesReachTheServer()
        {
            // Climbs five folders from the test assembly's folder to reach the root that holds
            // stubs/NACServer.
            string repo = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../.."));
            Environment.SetEnvironmentVariable("NAC_DRIVE_C", Path.Combine(repo, "stubs/NACServer/bin/drive_c"));
            // A window folder apart from the server's default /tmp/nac-windows, so these
            // registrations stay separate.
            Environment.SetEnvironmentVariable("NAC_WINDOWS", Path.Combine(Path.GetTempPath(), "nac-windows-sample-tests"));
            Environment.SetEnvironmentVariable("NAC_BOARDS", "2");
            string startDir = Directory.GetCurrentDirectory();
            var nac = new NACServerCtrl();
            var form = new Form1();
            try
            {
                form.Show();
                Application.DoEvents();
                Func<string, Control> find = name => form.Controls.Find(name, true)[0];

                ((Button)find("Button_Setup")).PerformClick();
                // Status 1 is the server's ready answer.
                Assert.Equal(1, nac.GetStatus());
                Assert.Equal("INT", find("comboRefBox1").Text);
                Assert.Equal("OFF", find("comboPIBox1").Text);
                Assert.True(find("labelBoard1").Enabled);
                Assert.False(find("labelBoard2").Enabled);
                Assert.Empty(((ComboBox)find("comboRefBox2")).Items);

                ((ComboBox)find("comboRefBox1")).SelectedIndex = 2;
                ((ComboBox)find("comboPIBox0")).SelectedIndex = 1;
                // Index 2 picked in comboRefBox1 should reach board 1 as reference 2, while board
                // 0 keeps reference 0 and gets PI circuit 1.
                int board = 1;
                Assert.Equal(2, nac.Get10MHzRef(ref board));
                board = 0;
                Assert.Equal(0, nac.Get10MHzRef(ref board));
                Assert.Equal(1, nac.GetPiCircuit(ref board));

                ((Button)find("Button_Shutdown")).PerformClick();
                Assert.Equal(0, nac.GetStatus());
            }
            finally
            {
                // Also shuts the server down when an assertion fails before the Shutdown click.
                nac.ShutDown();
                form.Close();
                Directory.SetCurrentDirectory(startDir);
            }
        }
    }
}
