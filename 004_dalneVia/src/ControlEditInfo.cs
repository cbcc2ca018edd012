namespace dalneVia {

  using System;
  using System.Drawing;
  using System.Drawing.Design;
  using System.Windows.Forms;
  using System.Windows.Forms.Design;
  using System.ComponentModel;
  using System.Reflection;

  ///
  /// <summary>
  /// Editor for the controlprops
  /// </summary>
  internal class CtrlEditPropertyNameTypeEditor : UITypeEditor {

    private IWindowsFormsEditorService vService;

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
      ListBox     cb;

      cb = new ListBox();
      ControlEditInfo cei;

      // The context instance is assumed to be a ControlEditInfo; anything else throws on the cast.
      cei = (ControlEditInfo) c.Instance;
      Control ctrl;
      ctrl = cei.Control;

      object result = v;

      cb.BorderStyle = BorderStyle.None;
      cb.Items.Add("(None)");
      cb.SelectedIndexChanged += new System.EventHandler(combo_SelectedIndexChanged);

      if (ctrl != null) {
        PropertyInfo[] propInfos = ctrl.GetType().GetProperties();
        foreach (PropertyInfo propInfo in propInfos) {
          // Editing needs both read and write, so write-only and read-only properties are left out
          // of the list.
          if ((propInfo.CanRead) && (propInfo.CanWrite)) {
            if (propInfo.ReflectedType.IsPublic) {
              cb.Items.Add(propInfo.Name);
            }
          }
        }
      }

      // The list shows at most 12 rows before scrolling, e.g. 5 items at 13px give 65px.
      cb.Height = ((cb.Items.Count > 12) ? 12 : cb.Items.Count) * cb.Font.Height;
      cb.Sorted = true;
      cb.SelectedItem = result;

      // The service is kept in a field so the selection handler can close the drop-down.
      vService = (IWindowsFormsEditorService)p.GetService(typeof(IWindowsFormsEditorService));

      // Blocks until the drop-down closes; the selection is read afterwards.
      vService.DropDownControl(cb);

      result = cb.SelectedItem;

      return result;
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

    private void combo_SelectedIndexChanged(object sender, EventArgs e) {
      if (vService != null) {
        vService.CloseDropDown();
      }
    }
  }

  ///
  /// <summary>
  /// Class to edit a control in the grid
  /// </summary>
  [Serializable]
  public class ControlEditInfo {
    private Grid                  vGrid;          // Reference to parent grid
    private Control               vCtrl;          // actual editcontrol for the grid
    /// <summary>
    /// The hidden button sits first in the container and gives the container a tab stop when the
    /// edit control has none.
    /// </summary>
    private Button                vTabStopButtton;// Button to care about tabstop
    private System.Windows.Forms.ContainerControl vContainer;    // Container fot the docked control
    private PropertyInfo          vCtrlPropInfo;  // Propertyinfo of the edit control for quick access
    private String                vPropName;      // Editproperty
    private Keys                  vKeyEditBegin;  //!< Key to begin edit mode
    private Keys                  vKeyEditEnd;    //!< Key to end edit mode
    private Keys                  vKeyEditCancel; //!< Key to cancel edit mode

    ///
    /// <summary>
    /// Constructor
    /// </summary>
    /// <param name="grd">parent grid</param>
    ///
    internal ControlEditInfo (Grid grd) {
      vGrid = grd;
      Init();
    }

    private ControlEditInfo (Grid grd, Control ctrl, string propName) {
      vGrid = grd;
      Init();
      Control = ctrl;
      PropertyName = propName;
    }

    ///
    /// <summary>
    /// Get display type name
    /// </summary>
    /// <returns>name of control</returns>
    ///
    public override string ToString() {
      if (Control != null) {
        return Control.Name;
      }
      else {
        return "(None)";
      }
    }

    ///
    /// <summary>
    /// Parent grid of the editcontrol
    /// </summary>
    /// <value>the control</value>
    ///
    internal Grid Grid {
      set {
        vGrid = value;
        // Adds the container to the new grid; assigning null throws here.
        vGrid.Controls.Add (vContainer);
      }
    }

    ///
    /// <summary>
    /// Init internal control
    /// </summary>
    /// <returns>none</returns>
    ///
    private void Init() {
      // The default keys are reset on every Init call, including one made from UpdatePropInfo.
      vKeyEditBegin  = Keys.F2;
      vKeyEditCancel = Keys.Escape;
      vKeyEditEnd    = Keys.Return;
      if (vContainer == null) {
        vContainer = new System.Windows.Forms.ContainerControl();
        vContainer.Name = "ContainerEditCtrl";
        vContainer.DockPadding.All = 0;
        vContainer.Visible = false;
      }
      if (vTabStopButtton == null) {
        vTabStopButtton = new Button();
        vTabStopButtton.Name = "TabStopButtton";
        vTabStopButtton.TabStop = true;
        // Placing the button left of the container by its own width keeps it out of sight.
        vTabStopButtton.Left = -vTabStopButtton.Width;
        vTabStopButtton.Visible = false;
        // The button is added first, before any edit control.
        vContainer.Controls.Add (vTabStopButtton);
      }
      if (vGrid != null) {
        vGrid.Controls.Add (vContainer);
      }
    }

    ///
    /// <summary>
    /// (Re-)Init infos for ctrl
    /// </summary>
    /// <returns>none</returns>
    ///
    private void UpdatePropInfo() {
      // Resolution waits until both a control and a non-null name exist.
      if ((vPropName != null) && (Control != null)) {
        if ((vContainer == null) || (vTabStopButtton == null)) {
          Init();
        }
        vCtrlPropInfo = null;
        if (vPropName == string.Empty) {
          throw new ArgumentException("Illegal Propertyname");
        }
        // An unknown or non-public property name throws ArgumentException.
        vCtrlPropInfo = vCtrl.GetType().GetProperty(vPropName);
        if (vCtrlPropInfo == null) {
          throw new ArgumentException("Property '" + vPropName
                      + "' not found");
        }
      }
      // If the control is not in the container, the container is rebuilt as button then control,
      // dropping any other children.
      if ((vCtrl != null) && (!vContainer.Controls.Contains(vCtrl))) {
        vContainer.Controls.Clear();
        vContainer.Controls.Add (vTabStopButtton);
        vContainer.Controls.Add (vCtrl);
      }
    }

    ///
    /// <summary>
    /// Dispose all data
    /// </summary>
    ///
    public void Dispose() {
      // Only the button is disposed; the container and the edit control are not.
      if (vTabStopButtton != null) {
        vTabStopButtton.Dispose();
        vTabStopButtton = null;
      }
      if (vCtrlPropInfo != null) {
        vCtrlPropInfo = null;
      }
      if (vCtrl != null) {
        vCtrl = null;
      }
      vGrid = null;
    }

    #region

    ///
    /// <summary>
    /// Control to edit
    /// </summary>
    /// <value>the control</value>
    ///
    [RefreshProperties (RefreshProperties.Repaint)]
    [Browsable (true)]
    public Control Control {
      get {
        return vCtrl;
      }
      set {
        // Assigning the same control again does nothing.
        if (vCtrl != value) {
          // Add and remove force the parent size to be recalculated before docking.
          if (value != null) {
            vContainer.Controls.Add (value);
            vContainer.Controls.Remove (value); // use circular add/remove for
                                                // recalculating parentsize
          }
          if (vContainer.Controls.Contains (vCtrl)) {
            vContainer.Controls.Remove (vCtrl);
            // At design time the replaced control moves to the form so it stays on the design
            // surface.
            if ((vGrid != null) && (vGrid.DesignMode)) {
              vGrid.FindForm().Controls.Add (vCtrl);
            }
          }
          vCtrl = value;
          if (vCtrl == null) {
            // With no control, the property name is cleared too.
            PropertyName = null;
          }
          else {
            // The name becomes the full type name, which ToString returns.
            vCtrl.Name = vCtrl.GetType().ToString();
            vCtrl.Location = Point.Empty;
            vContainer.Controls.Add (vCtrl);
            // when initializing the grid with designmode = false, then
            // call UpdatePropInfo, too
            if ((vGrid != null) && (vGrid.DesignMode == false)) {
              // At run time an invalid property name throws straight away.
              UpdatePropInfo();
            }
            else {
              PropertyInfo[] propInfos = vCtrl.GetType().GetProperties();
              bool bFound = false;
              foreach (PropertyInfo propInfo in propInfos) {
                if (propInfo.Name == PropertyName) {
                  // This design-time check needs only CanRead, which differs from the CanRead and
                  // CanWrite filter in the editor list.
                  if (propInfo.CanRead) {
                    if (propInfo.ReflectedType.IsPublic) {
                      bFound = true;
                    }
                  }
                }
              }
              if (!bFound) {
                PropertyName = null;
              }
            }
          }
        }
      }
    }

    ///
    /// <summary>
    /// Reset edit control
    /// </summary>
    /// <returns>none</returns>
    ///
    public virtual void ResetControl() {
      Control = null;
    }

    ///
    /// <summary>
    /// Serialize edit control?
    /// </summary>
    /// <returns>bool: yes/no</returns>
    ///
    internal bool ShouldSerializeControl() {
      return Control != null;
    }

    ///
    /// <summary>
    ///  Edit property for reflection
    /// </summary>
    /// <value>the propertyname</value>
    ///
    [DefaultValue (null)]
    [Editor (typeof (CtrlEditPropertyNameTypeEditor), typeof (UITypeEditor))]
    [Browsable (true)]
    [Description ("Bestimmt die Eigenschaft des Steuerelements zur Anzeige der Daten")]
    public       String   PropertyName {
      get {
        return vPropName;
      }
      set {
        // "(None)" chosen in the editor is stored as null.
        if (value == "(None)") {
          vPropName = null;
        }
        else {
          vPropName = value;
        }
        // Each assignment re-resolves the PropertyInfo, so an invalid name throws from the setter.
        UpdatePropInfo();
      }
    }

    ///
    /// <summary>
    /// Serialize propertyname?
    /// </summary>
    /// <returns>bool: yes/no</returns>
    ///
    public bool ShouldSerializePropertyName() {
      return vPropName != null;
    }
      
    ///
    /// <summary>
    /// Reset display property
    /// </summary>
    /// <returns>none</returns>
    ///
    public virtual void ResetPropertyName() {
      vPropName = null;
    }

    ///
    /// <summary>
    /// TabStop
    /// </summary>
    /// <value>The Button</value>
    ///
    internal Button TabStopButtton {
      get {
        return vTabStopButtton;
      }
    }

    ///
    /// <summary>
    /// Container for the edit control
    /// </summary>
    /// <value>the container</value>
    ///
    internal System.Windows.Forms.ContainerControl ContainerControl {
      get {
        return vContainer;
      }
    }

    ///
    /// <summary>
    /// PropertyInfo
    /// </summary>
    /// <value>the propinfo</value>
    /// 
    internal PropertyInfo PropInfo {
      get {
        return vCtrlPropInfo;
      }
    }

    ///
    /// <summary>
    /// Get current value
    /// </summary>
    /// <returns>the value</returns>
    ///
    internal object GetValue() {
      // Throws NullReferenceException until a property has been resolved.
      return vCtrlPropInfo.GetValue(vCtrl, null);
    }

    ///
    /// <summary>
    /// Set current value
    /// </summary>
    /// <param name="value">Value to set</param>
    /// <returns>none</returns>
    ///
    internal void SetValue (object value) {
      vCtrlPropInfo.SetValue(vCtrl, value, null);
    }

    ///
    /// <summary>
    /// Key for beginning editmode
    /// </summary>
    /// <value>the key</value>
    ///
    [Browsable (false)]
    [DefaultValue (Keys.F2)]
    public Keys KeyEditBegin {
      get {
        return vKeyEditBegin;
      }
      set {
        vKeyEditBegin = value;
      }
    }

    ///
    /// <summary>
    /// Key for endng editmode
    /// </summary>
    /// <value>the key</value>
    ///
    [Browsable (false)]
    [DefaultValue (Keys.Return)]
    public Keys KeyEditEnd {
      get {
        return vKeyEditEnd;
      }
      set {
        vKeyEditEnd = value;
      }
    }

    ///
    /// <summary>
    /// Key for canceling editmode
    /// </summary>
    /// <value>the key</value>
    ///
    [Browsable (false)]
    [DefaultValue (Keys.Escape)]
    public Keys KeyEditCancel {
      get {
        return vKeyEditCancel;
      }
      set {
        vKeyEditCancel = value;
      }
    }
    #endregion
  }
}
