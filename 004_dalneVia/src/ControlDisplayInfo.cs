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
  internal class CtrlDisplayPropertyNameTypeEditor : UITypeEditor {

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
      ControlDisplayInfo cdi;

      // The context instance is assumed to be a ControlDisplayInfo; with no context or another
      // type this throws.
      cdi = (ControlDisplayInfo) c.Instance;
      Control ctrl;
      ctrl = cdi.Control;

      object result = v;

      cb.BorderStyle = BorderStyle.None;
      // "(None)" is the entry that PropertyName maps back to null when it is chosen.
      cb.Items.Add("(None)");
      // Picking an item closes the drop-down at once, so one click commits the choice.
      cb.SelectedIndexChanged += new System.EventHandler(combo_SelectedIndexChanged);

      if (ctrl != null) {
        PropertyInfo[] propInfos = ctrl.GetType().GetProperties();
        foreach (PropertyInfo propInfo in propInfos) {
          // Only writable properties qualify, matching the check in the Control setter that keeps
          // PropertyName.
          if (propInfo.CanWrite) {
            if (propInfo.ReflectedType.IsPublic) {
              cb.Items.Add(propInfo.Name);
            }
          }
        }
      }

      // Up to 12 items are shown before scrolling, e.g. 20 items at a 13px font give 12*13 =
      // 156px.
      cb.Height = ((cb.Items.Count > 12) ? 12 : cb.Items.Count) * cb.Font.Height;
      // Sorting here still leaves "(None)" in the list, since it was added before the property
      // names.
      cb.Sorted = true;
      // Preselecting the current value keeps it highlighted; if the value is absent nothing is
      // selected.
      cb.SelectedItem = result;

      vService = (IWindowsFormsEditorService)p.GetService(typeof(IWindowsFormsEditorService));

      // DropDownControl blocks until the drop-down closes, so SelectedItem read next is the user's
      // choice.
      vService.DropDownControl(cb);

      // If the drop-down is closed without a pick, the preselected value (or null) is returned.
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
  /// Class to display a control in the grid
  /// </summary>
  [Serializable]
  public class ControlDisplayInfo {
    /// <summary>
    /// The grid hosts vCellCtrl; setting Grid adds the cell container to the grid's controls.
    /// </summary>
    private Grid                  vGrid;          // Reference to parent grid
    private PropertyInfo          vCtrlPropInfo;  // Propertyinfo of the display control for quick access
    private System.Windows.Forms.ContainerControl vCellCtrl;      // Container fot the docked control in cells
    private System.Windows.Forms.ContainerControl vDockCtrl;      // Container to dock the control
    private Control               vCtrl;          // actual Displaycontrol for the grid
    private String                vPropName;      // Displayproperty

    private ControlDisplayInfo() {
    }

    ///
    /// <summary>
    /// Constructor
    /// </summary>
    /// <param name="grd">parent grid</param>
    ///
    internal ControlDisplayInfo (Grid grd) {
      vGrid = grd;
      Control = null;
      Init();
    }

    ///
    /// <summary>
    /// Constructor
    /// </summary>
    /// <param name="grd">parent grid</param>
    /// <param name="ctrl">display control</param>
    /// <param name="propName">display property</param>
    ///
    internal ControlDisplayInfo (Grid grd, Control ctrl, string propName) {
      vGrid = grd;
      Init();
      Control = ctrl;
      PropertyName = propName;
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
        // Setting this again adds vCellCtrl again; a null value throws here.
        vGrid.Controls.Add (vCellCtrl);
      }
    }

    ///
    /// <summary>
    /// Init internal control with some work around for missing parentcontrol
    /// </summary>
    /// <returns>none</returns>
    ///
    private void Init() {
      // Each container is created once, so repeated Init calls keep the same containers.
      if (vCellCtrl == null) {
        vCellCtrl = new System.Windows.Forms.ContainerControl();
        vCellCtrl.Name = "CellCtrl";
        // The cell container starts hidden.
        vCellCtrl.Visible = false;
        vCellCtrl.DockPadding.All = 0;
        if (vGrid != null) {
          vGrid.Controls.Add (vCellCtrl);
        }
      }
      if (vDockCtrl == null) {
        vDockCtrl = new System.Windows.Forms.ContainerControl();
        vDockCtrl.Name = "DockCtrl";
        vDockCtrl.DockPadding.All = 0;
        if (vCellCtrl != null) {
          // Nesting is grid -> vCellCtrl -> vDockCtrl -> display control.
          vCellCtrl.Controls.Add (vDockCtrl);
        }
        // The control is docked only if it was set before Init, which happens only when Control
        // was assigned with no containers.
        if (vCtrl != null) {
          vDockCtrl.Controls.Add (vCtrl);
        }
      }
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
    /// Dispose all data
    /// </summary>
    ///
    public void Dispose() {
      if (Control != null) {
        // Going through the Control setter detaches the control and clears PropertyName.
        Control = null;
      }
      if (vCtrlPropInfo != null) {
        vCtrlPropInfo = null;
      }
      if (vDockCtrl != null) {
        // Children are removed before disposal so the hosted display control is detached and not
        // disposed with the containers.
        vDockCtrl.Controls.Clear();
        vDockCtrl.Dispose();
        vDockCtrl = null;
      }
      if (vCellCtrl != null) {
        vCellCtrl.Controls.Clear();
        vCellCtrl.Dispose();
        vCellCtrl = null;
      }
      vGrid = null;
    }

    ///
    /// <summary>
    /// (Re-)Init infos for display
    /// </summary>
    /// <returns>none</returns>
    ///
    private void UpdatePropInfo() {
      // Nothing is resolved until both a property name and a control are present; either being
      // null keeps the old PropertyInfo.
      if ((vPropName != null) && (vCtrl != null)) {
        if ((vCellCtrl == null) || (vDockCtrl == null)) {
          Init();
        }
        vCtrlPropInfo = null;
        // An empty name is rejected, while null means no display property.
        if (vPropName == string.Empty) {
          throw new ArgumentException("Illegal Propertyname");
        }
        // Only public properties are found by this lookup; an unknown name throws.
        vCtrlPropInfo = vCtrl.GetType().GetProperty(vPropName);
        if (vCtrlPropInfo == null) {
          throw new ArgumentException("Property '" + vPropName
                      + "' not found");
        }
      }
    }

    ///
    /// <summary>
    /// Container for cell
    /// </summary>
    /// <value>the container</value>
    ///
    internal System.Windows.Forms.ContainerControl CellCtrl {
      get {
        return vCellCtrl;
      }
    }

    ///
    /// <summary>
    /// Container for control
    /// </summary>
    /// <value>the container</value>
    ///
    internal System.Windows.Forms.ContainerControl DockCtrl {
      get {
        return vDockCtrl;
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
      // Throws NullReferenceException if no property has been resolved yet.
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
    
    #region

    ///
    /// <summary>
    /// Control to display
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
        // Reassigning the same control does nothing.
        if (vCtrl != value) {
          if (vDockCtrl != null) {
            if (value != null) {
              // Adding and removing the new control forces a parent-size recalculation before it
              // is docked below.
              vDockCtrl.Controls.Add (value);
              vDockCtrl.Controls.Remove (value); // use circular add/remove for
                                                 // recalculating parentsize
            }
            if (vDockCtrl.Controls.Contains (vCtrl)) {
              vDockCtrl.Controls.Remove (vCtrl);
              // At design time the old control moves to the form so it stays on the design surface
              // instead of being orphaned.
              if ((vGrid != null) && (vGrid.DesignMode)) {
                vGrid.FindForm().Controls.Add (vCtrl);
              }
            }
            vCtrl = value;
            // Clearing the control also clears the property name, since the name only has meaning
            // for a control.
            if (vCtrl == null) {
              PropertyName = null;
            }
            else {
              // The control is renamed to its full type name, which ToString then shows.
              vCtrl.Name = vCtrl.GetType().ToString();
              vCtrl.Location = Point.Empty;
              vCtrl.Visible = true;
              vDockCtrl.Controls.Add (vCtrl);
              // when initializing the grid with designmode = false, then
              // call UpdatePropInfo, too
              if ((vGrid != null) && (vGrid.DesignMode == false)) {
                // At run time the property is resolved at once, so a bad PropertyName throws here.
                UpdatePropInfo();
              }
              else {
                // At design time, or with no grid, an unusable name is dropped rather than thrown.
                PropertyInfo[] propInfos = vCtrl.GetType().GetProperties();
                bool bFound = false;
                foreach (PropertyInfo propInfo in propInfos) {
                  if (propInfo.Name == PropertyName) {
                    if (propInfo.CanWrite) {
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
    }

    ///
    /// <summary>
    /// Reset display control
    /// </summary>
    /// <returns>none</returns>
    ///
    public virtual void ResetControl() {
      Control = null;
    }

    ///
    /// <summary>
    /// Serialize display control?
    /// </summary>
    /// <returns>bool: yes/no</returns>
    ///
    internal bool ShouldSerializeControl() {
      return Control != null;
    }

    ///
    /// <summary>
    ///  Display property for reflection
    /// </summary>
    /// <value>the propertyname</value>
    ///
    [DefaultValue (null)]
    [Editor (typeof (CtrlDisplayPropertyNameTypeEditor), typeof (UITypeEditor))]
    [Browsable (true)]
    [Description ("Bestimmt die Eigenschaft des Steuerelements zur Anzeige der Daten")]
    public       String   PropertyName {
      get {
        return vPropName;
      }
      set {
        // "(None)" from the drop-down editor means no property and is stored as null.
        if (value == "(None)") {
          vPropName = null;
        }
        else {
          vPropName = value;
        }
        // Every assignment re-resolves the PropertyInfo, so an invalid name throws
        // ArgumentException from the setter.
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
    /// Reset displayproperty
    /// </summary>
    /// <returns>none</returns>
    ///
    public virtual void ResetPropertyName() {
      // Unlike the setter, this does not re-resolve, so the last resolved PropertyInfo is kept.
      vPropName = null;
    }

    #endregion
  }
}
