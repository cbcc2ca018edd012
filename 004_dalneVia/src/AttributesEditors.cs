/*
 * Three design-time property editors each show a checked list in a drop-down under the property
 * grid and turn the checked items into a flags value. Each EditValue reads the current value and
 * ticks the matching boxes. It then waits in DropDownControl until the drop-down closes and builds
 * the result from scratch from the item positions. GetEditStyle returns DropDown, so the grid
 * shows an arrow button that opens EditValue.
 */
namespace dalneVia {
  using System;
  using System.Drawing;
  using System.Drawing.Design;
  using System.Windows.Forms;
  using System.Windows.Forms.Design;
  using System.ComponentModel;

  ///
  /// <summary>
  /// Modifierkey editor
  /// </summary>
  internal class ModifierKeyTypeEditor : UITypeEditor {

    /// <summary>
    /// Set on each EditValue call and read right after it; no other member uses it.
    /// </summary>
    private IWindowsFormsEditorService srv;

    ///
    /// <summary>
    /// Edit something
    /// </summary>
    /// <param name="c">context</param>
    /// <param name="p">service provider</param>
    /// <param name="v">current value</param>
    /// <returns>edited value</returns>
    ///
    public override object EditValue(ITypeDescriptorContext c,
                                     IServiceProvider p, object v) {
      Keys            key;
      CheckedListBox  lb;
      // The order of this array fixes item indices 0, 1 and 2, which are read back below as Shift,
      // Control and Alt.
      Keys[]          keys = new Keys[] {Keys.Shift, Keys.Control, Keys.Alt};

      // v must be a boxed Keys value, or the unboxing cast throws.
      key = (Keys) v;
      lb = new CheckedListBox();
      lb.BorderStyle = BorderStyle.None;
      foreach (Keys checkKey in keys) {
        // An item is ticked only when all of its modifier bits are set in v; for example, Control
        // | Alt ticks Control and Alt but not Shift.
        lb.Items.Add (checkKey, (key & checkKey) == checkKey);
      }
      lb.Height = 4 * lb.Font.Height;

      srv = (IWindowsFormsEditorService) p.GetService(typeof(IWindowsFormsEditorService));
      // Blocks until the user closes the drop-down, so the check states read below already hold
      // the user's edits.
      srv.DropDownControl(lb);

      // The result is built from the three check states alone, so only Shift, Control and Alt can
      // come back; for example, ticking Control and Alt returns Keys.Control | Keys.Alt.
      key = Keys.None;
      if (lb.GetItemChecked(0)) {
        key |= Keys.Shift;
      }
      if (lb.GetItemChecked(1)) {
        key |= Keys.Control;
      }
      if (lb.GetItemChecked(2)) {
        key |= Keys.Alt;
      }
      return key;
    }

    ///
    /// <summary>
    /// Get editing style
    /// </summary>
    /// <param name="c">context</param>
    /// <returns>editing style</returns>
    ///
    public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext c) {
      // DropDown makes the property grid open EditValue from an arrow button instead of a modal
      // dialog.
      return UITypeEditorEditStyle.DropDown;
    }
  }
  
  ///
  /// <summary>
  /// Fixed col editor
  /// </summary>
  internal class FixedColTypeEditor : UITypeEditor {

    ///
    /// <summary>
    /// Edit something
    /// </summary>
    /// <param name="c">context</param>
    /// <param name="p">service provider</param>
    /// <param name="v">current value</param>
    /// <returns>edited value</returns>
    ///
    public override object EditValue(ITypeDescriptorContext c,
                                     IServiceProvider p, object v) {
      CheckedListBox  cb;

      cb = new CheckedListBox();
      eFixedColType colItems = 0;
      cb.BorderStyle = BorderStyle.None;
      cb.Height = 4 * cb.Font.Height;
      // v must be a boxed eFixedColType; the item order Sortable, Moveable, Sizeable below must
      // match indices 0 to 2.
      colItems = (eFixedColType) v;
      cb.Items.Add("Sortieren", ((colItems & eFixedColType.Sortable) == eFixedColType.Sortable));
      cb.Items.Add("Verschieben", ((colItems & eFixedColType.Moveable) == eFixedColType.Moveable));
      cb.Items.Add("Größe ändern", ((colItems & eFixedColType.Sizeable) == eFixedColType.Sizeable));

      IWindowsFormsEditorService srv = (IWindowsFormsEditorService)(p.GetService(typeof(IWindowsFormsEditorService)));

      srv.DropDownControl(cb);

      // Built only from the ticks; for example, ticking the first and third items gives Sortable |
      // Sizeable = 1 | 4 = 5.
      colItems = eFixedColType.None;
      if (cb.GetItemChecked(0)) {
        colItems |= eFixedColType.Sortable;
      }
      if (cb.GetItemChecked(1)) {
        colItems |= eFixedColType.Moveable;
      }
      if (cb.GetItemChecked(2)) {
        colItems |= eFixedColType.Sizeable;
      }

      return colItems;
    }


    ///
    /// <summary>
    /// Get editing style
    /// </summary>
    /// <param name="c">context</param>
    /// <returns>editing style</returns>
    ///
    public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext c) {
      return UITypeEditorEditStyle.DropDown;
    }
  }

  ///
  /// <summary>
  /// Fixed row editor
  /// </summary>
  internal class FixedRowTypeEditor : UITypeEditor {

    ///
    /// <summary>
    /// Edit something
    /// </summary>
    /// <param name="c">context</param>
    /// <param name="p">service provider</param>
    /// <param name="v">current value</param>
    /// <returns>edited value</returns>
    ///
    public override object EditValue(ITypeDescriptorContext c,
                                     IServiceProvider p, object v) {
      CheckedListBox  cb;

      cb = new CheckedListBox();
      eFixedRowType rowItems = 0;
      cb.BorderStyle = BorderStyle.None;
      // Two items here, so the list is three font lines tall and not four.
      cb.Height = 3 * cb.Font.Height;
      rowItems = (eFixedRowType) v;
      cb.Items.Add("Verschieben", ((rowItems & eFixedRowType.Moveable) == eFixedRowType.Moveable));
      cb.Items.Add("Größe ändern", ((rowItems & eFixedRowType.Sizeable) == eFixedRowType.Sizeable));

      IWindowsFormsEditorService srv = (IWindowsFormsEditorService)(p.GetService(typeof(IWindowsFormsEditorService)));

      srv.DropDownControl(cb);

      // For example, ticking both items gives Moveable | Sizeable = 1 | 2 = 3.
      rowItems = eFixedRowType.None;
      if (cb.GetItemChecked(0)) {
        rowItems |= eFixedRowType.Moveable;
      }
      if (cb.GetItemChecked(1)) {
        rowItems |= eFixedRowType.Sizeable;
      }

      return rowItems;
    }


    ///
    /// <summary>
    /// Get editing style
    /// </summary>
    /// <param name="c">context</param>
    /// <returns>editing style</returns>
    ///
    public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext c) {
      return UITypeEditorEditStyle.DropDown;
    }
  }
}
