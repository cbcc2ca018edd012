/*
 * A design-time designer for the grid offers two verbs, each adding one new row or column
 * component while the form is designed. OnAddRow and OnAddCol follow the same path. Each gets the
 * designer host and opens a named transaction, then creates the item through the host. The
 * collection change is wrapped in change notifications for the Rows or Cols property, and the
 * transaction is committed only when the item was added.
 */
namespace dalneVia {
  using System;
  using System.Drawing.Design;
  using System.ComponentModel;
  using System.ComponentModel.Design;
  using System.Windows.Forms;
  using System.Windows.Forms.Design;
  using System.Reflection;
  
  /// <summary>
  /// summary of GridDesigner
  /// </summary>
  [Serializable]
  public class GridDesigner : ParentControlDesigner
  {
    /// <summary>
    /// Created on the first Verbs access and reused afterwards.
    /// </summary>
    private DesignerVerbCollection     vVerbs;    //!< Variable collection of dynamic toolbar verbs
    
    ///
    public GridDesigner() {
    }

    ///
    /// <summary>
    /// Get list which contains all the verbs displayed in the smart tags
    /// </summary>
    public override DesignerVerbCollection Verbs {
      get {
        // Built lazily, so each access returns the same verb objects and handlers.
        if (vVerbs == null) {
          vVerbs = new DesignerVerbCollection();
          vVerbs.Add(new DesignerVerb("Add Row", new EventHandler(OnAddRow)));
          vVerbs.Add(new DesignerVerb("Add Column", new EventHandler(OnAddCol)));
        }
        return vVerbs;
      }
    }

    ///
    /// <summary>
    /// Add a row to the grid
    /// </summary>
    /// <param name="sender">caller info</param>
    /// <param name="args">arguments</param>
    /// <returns>none</returns>
    ///
    private void OnAddRow(object sender, EventArgs args) {
      IDesignerHost host;
      DesignerTransaction t = null;
      MemberDescriptor mem = null;
      bool bCommit;

      bCommit = false;
      host = GetService (typeof (IDesignerHost)) as IDesignerHost;
      if (host != null) {
        // The transaction groups the create and add steps into one undoable unit; the name joins
        // the grid's site name with a fixed suffix.
        t = host.CreateTransaction (Control.Site.Name + "AddRows");
        try {
          Grid g = (Grid) Control;
          PropertyDescriptorCollection coll;

          coll = TypeDescriptor.GetProperties (g);
          if (coll != null) {
            // The Rows descriptor is needed to name the changed property in the notifications; if
            // it is not found, nothing is created or added.
            mem = coll.Find ("Rows", false);
            if (mem != null) {
              GridRow r;

              // Created through the host, so the row is sited in the designer container and not
              // just constructed.
              r = (GridRow) host.CreateComponent (typeof (GridRow));
              if (r != null) {
                // Changing before the Add and Changed after it let the host check out and record
                // the property change; Changing can throw CheckoutException.
                RaiseComponentChanging (mem);
                g.Rows.Add (r);
                RaiseComponentChanged (mem, null, null);
                bCommit = true;
              }
            }
          }
        }
        catch (CheckoutException coEx) {
          // A canceled checkout cancels the transaction, which drops the pending change.
          if (coEx == CheckoutException.Canceled) {
            t.Cancel();
          }
        }
        finally {
          // Committed only when the row was added.
          if (bCommit) {
            t.Commit();
          }
        }
      }
    }

    ///
    /// <summary>
    /// Add a col to the grid
    /// </summary>
    /// <param name="sender">caller info</param>
    /// <param name="args">arguments</param>
    /// <returns>none</returns>
    ///
    private void OnAddCol (object sender, EventArgs args) {
      IDesignerHost host;
      DesignerTransaction t = null;
      MemberDescriptor mem = null;
      bool bCommit;

      bCommit = false;
      host = GetService (typeof (IDesignerHost)) as IDesignerHost;
      if (host != null) {
        // Same steps as OnAddRow, applied to the Cols property with a new GridCol.
        t = host.CreateTransaction (Control.Site.Name + "AddCols");
        try {
          Grid g = (Grid) Control;
          PropertyDescriptorCollection coll;

          coll = TypeDescriptor.GetProperties (g);
          if (coll != null) {
            mem = coll.Find ("Cols", false);
            if (mem != null) {
              GridCol c;
              
              c = (GridCol) host.CreateComponent (typeof (GridCol));
              if (c != null) {
                RaiseComponentChanging (mem);
                g.Cols.Add (c);
                RaiseComponentChanged (mem, null, null);
                bCommit = true;
              }
            }
          }
        }
        catch (CheckoutException coEx) {
          if (coEx == CheckoutException.Canceled) {
            t.Cancel();
          }
        }
        finally {
          if (bCommit) {
            t.Commit();
          }
        }
      }
    }
  }
}
