/*
 * Gives the FilterEditor a design-time verb, "BuiltInTexts...", that opens a BuiltInTextEditor
 * dialog over the control's BuiltInTextList. When the dialog closes with OK, the verb raises
 * component-change notifications for the BuiltInTextsData property, so the designer records the
 * edited texts as that property's layout string.
 */
using System;
using Janus.Windows.FilterEditor;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using System.ComponentModel.Design;
using System.ComponentModel;

namespace Janus.Windows.FilterEditor
{
    public class FilterEditorDesigner : ControlDesigner
    {
        public FilterEditorDesigner()
            : base()
        {
        }
        public override DesignerVerbCollection Verbs
        {
            get
            {
                DesignerVerb[] verbs = new DesignerVerb[] {
                    new DesignerVerb("BuiltInTexts...", new System.EventHandler(this.showList))
                };
                return new DesignerVerbCollection(verbs);
            }
        }

        private void showList(object sender, EventArgs e)
        {
            try
            {
                FilterEditor filterEditor = (FilterEditor)Control;
                BuiltInTextEditor builtInTextEditor = new BuiltInTextEditor(filterEditor.BuiltInTextList);
                builtInTextEditor.ShowDialog();
                if (builtInTextEditor.DialogResult == DialogResult.OK)
                {
                    PropertyDescriptor pd;
                    // Changing and then Changed are raised around the edit; the new value is the
                    // freshly serialized layout string, empty when no text is customized.
                    pd = TypeDescriptor.GetProperties(Control)["BuiltInTextsData"];
                    RaiseComponentChanging(pd);
                    RaiseComponentChanged(pd, "", filterEditor.BuiltInTextsData);
                }
                builtInTextEditor.Dispose();
            }
            catch (Exception ex)
            {
                // Any failure, such as a host control that isn't a FilterEditor, is shown in a
                // message box instead of reaching the designer host.
                MessageBox.Show(ex.ToString());
            }
        }
    }
}
