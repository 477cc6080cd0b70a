// Stand-in for ASCOM.Com's Chooser and DeviceTypes (the ASCOM library is not served by any
// registry here): a small dialog that lists the drivers of the chosen device type (here the one
// simulated telescope of Telescope.cs) and returns the id the user picks, or "" on Cancel.
using System.Drawing;
using System.Windows.Forms;

namespace ASCOM.Com
{
    public enum DeviceTypes { Telescope, Camera, Focuser, FilterWheel, Dome, Rotator }

    public class Chooser
    {
        public DeviceTypes DeviceType { get; set; }

        public string Choose(string deviceId)
        {
            using (var form = new Form())
            using (var list = new ListBox())
            using (var ok = new Button())
            using (var cancel = new Button())
            {
                form.Text = "Choose a " + DeviceType;
                form.FormBorderStyle = FormBorderStyle.FixedDialog;
                form.StartPosition = FormStartPosition.CenterParent;
                form.ClientSize = new Size(320, 160);
                list.SetBounds(10, 10, 300, 100);
                if (DeviceType == DeviceTypes.Telescope)
                {
                    list.Items.Add(DriverAccess.Telescope.SimulatorId);
                }
                list.SelectedItem = list.Items.Contains(deviceId) ? deviceId : (list.Items.Count > 0 ? list.Items[0] : null);
                ok.Text = "OK";
                ok.DialogResult = DialogResult.OK;
                ok.SetBounds(150, 120, 75, 28);
                cancel.Text = "Cancel";
                cancel.DialogResult = DialogResult.Cancel;
                cancel.SetBounds(235, 120, 75, 28);
                form.Controls.AddRange(new Control[] { list, ok, cancel });
                form.AcceptButton = ok;
                form.CancelButton = cancel;
                if (form.ShowDialog() == DialogResult.OK && list.SelectedItem != null)
                {
                    return (string)list.SelectedItem;
                }
                return "";
            }
        }
    }
}
