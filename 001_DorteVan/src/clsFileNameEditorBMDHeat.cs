/*
 * Supplies the property-grid file picker for the FileHeatFlux run option. Its dialog opens at the
 * project's path, lists only .bmd files and preselects the option's current string.
 */
using System.Windows.Forms;
using System.Windows.Forms.Design;
namespace DorteVan
{
    public class clsFileNameEditorBMDHeat : FileNameEditor
    {
        protected override void InitializeDialog(OpenFileDialog openFileDialog)
        {
            // This runs first so that the settings below replace the defaults the base editor puts
            // on the dialog.
            base.InitializeDialog(openFileDialog);   // Initialize the base class.

            // Customize the file dialog box.
            openFileDialog.AddExtension = true;
            openFileDialog.CheckFileExists = false;
            openFileDialog.InitialDirectory = modPreRiv1.Project.FileName;
            openFileDialog.FileName = modPreRiv1.Project.RunOptions.FileHeatFlux;
            openFileDialog.DefaultExt = ".bmd";
            openFileDialog.Filter = "Binary Modeling Data file (*.bmd)|*.bmd";

        }
    }

}
