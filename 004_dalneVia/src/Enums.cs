namespace dalneVia {

  using System;

  ///
  /// <summary>
  /// Editor type
  /// </summary>
  [Serializable]
  public enum eEditType {
    TextBox,                  //!< Edit with textbox
    AgregatedComboBox,        //!< Edit with combobox
    AgregatedDomainUpDown,    //!< Edit with domainupdown
    AgregatedDateTimePicker,  //!< Edit wih datetimepicker
    AgregatedControl,         //!< Edit with custom control (ddlb, ddud, dtp, own)
    AgregatedByFormatting,    //!< Combobox, Edit by format string
    ModalControl,             //!< Edit with modal dialog
    ModalByFormatting         //!< Edit with modal control by format string
  }
  
  ///
  /// <summary>
  /// Sort type
  /// </summary>
  [Serializable]
  public enum eSortType : int {
    /// <summary>
    /// Ascending is 0, so it is the value of a default-initialized eSortType.
    /// </summary>
    Ascending,      //!< Ascending sort
    Descending      //!< Descending sort
  }

  ///
  /// <summary>
  /// Scroll ability in combination with grid size
  /// </summary>
  [Serializable]
  public enum eScrollAbility {
    /// <summary>
    /// Small is 0 and therefore the default value of an uninitialized field.
    /// </summary>
    Small,        //!< Small scroll area
    Large,        //!< Large scroll area
    NoScroll      //!< No scroll area
  }

  ///
  /// <summary>
  /// Fixed col types
  /// </summary>
  [Serializable]
  public        enum eFixedColType {
    /// <summary>
    /// Flag values are powers of two so several behaviours combine with bitwise OR, e.g. Sortable |
    /// Sizeable = 5.
    /// </summary>
    None = 0,     //!< no interactivitiy
    Sortable = 1, //!< fixed col sortable
    Moveable = 2, //!< fixed col movable
    Sizeable = 4  //!< fixed_col sizeable
  }

  ///
  /// <summary>
  /// Fixed row types
  /// </summary>
  [Serializable]
  public enum eFixedRowType {
    /// <summary>
    /// Also used as bit flags; Moveable | Sizeable = 3, and None (0) means no flag is set.
    /// </summary>
    None = 0,     //!< no interactivity
    Moveable = 1, //!< fixed row movable
    Sizeable = 2  //!< fixed row sizeable
  }
}
