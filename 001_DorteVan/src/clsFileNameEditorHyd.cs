/*
 * Supplies the property-grid file picker for the HydName run option. Its dialog opens at the
 * project's path, lists only .hyd files and preselects the option's current name.
 */
using System.Windows.Forms;
using System.Windows.Forms.Design;
namespace DorteVan
{
    public class clsFileNameEditorHyd : FileNameEditor
    {
        protected override void InitializeDialog(OpenFileDialog openFileDialog)
        {
            base.InitializeDialog(openFileDialog);   // Initialize the base class.

            // Customize the file dialog box.
            openFileDialog.AddExtension = true;
            openFileDialog.CheckFileExists = false;
            openFileDialog.InitialDirectory = modPreRiv1.Project.FileName;
            openFileDialog.FileName = modPreRiv1.Project.RunOptions.HydName;
            // With AddExtension on, a name typed without an extension, such as link, becomes
            // link.hyd.
            openFileDialog.DefaultExt = ".hyd";
            openFileDialog.Filter = "Hydrodynamic Linkage file (*.hyd)|*.hyd";

        }
    }
}
