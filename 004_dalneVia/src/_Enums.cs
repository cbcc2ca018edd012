using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.ComponentModel.Design.Serialization;
using System.Windows.Forms;

namespace dalneVia
{
    /// <summary>
    /// Type of the fixed cell
    /// </summary>
    [Flags]
    public enum eFixedColType
	{
		/// <summary>
		/// Нет
		/// </summary>
		None = 0,
		/// <summary>
		/// Включает сортировку
		/// </summary>
		Sortable = 0x01,
		/// <summary>
		/// Включает перемещение колонок
		/// </summary>
		Moveable = 0x02,
		/// <summary>
		/// Включает изменение ширины колонок
		/// </summary>
		Sizeable = 0x04,
	}

	/// <summary>
	/// Type of the fixed cell
	/// </summary>
    [Flags]
    public enum eFixedRowType
	{
		/// <summary>
		/// Нет
		/// </summary>
		None = 0,
		/// <summary>
		/// Включает перемещение строк
		/// </summary>
		Moveable = 0x02,
		/// <summary>
		/// Включает изменение высоты строк
		/// </summary>
		Sizeable = 0x04,
	}

	/// <summary>
	/// Type of the header sorting
	/// </summary>
	public enum eSortMode
	{
		/// <summary>
		/// Cортировка включена, но не производится
		/// </summary>
		None = 0,
		/// <summary>
		/// Включает сортировку одного столбца.
		/// </summary>
		Single = 1,
		/// <summary>
		/// Включает сортировку нескольких столбцов одновременно. Каждый последующий добавляется к уже отсортированнным.
		/// </summary>
		Multiple = 2,
		/// <summary>
		/// Включает сортировку нескольких столбцов одновременно. Выбраный столбец становится отсортированным, сортировка предыдущих столбцов теряется.
		/// </summary>
		MultiExtended = 3,
	}

	/// <summary>
	/// Type of sort indicator
	/// </summary>
	public enum eSortVisual
	{
		/// <summary>
		/// Отображает сортировку без маркера.
		/// </summary>
		None = 0,
		/// <summary>
		/// Отображает маркер только при первом клике на тексте.
		/// </summary>
		Once = 1,
		/// <summary>
		/// Простой маркер сортировки.
		/// </summary>
		Simple = 2,
		/// <summary>
		/// Маркер для множественной сортировки.
		/// </summary>
		Multiple = 3,
		/// <summary>
		/// Маркер с циферкой.
		/// </summary>
		WithDigit = 4,
		/// <summary>
		/// Маркер в виде одного символа, с тулбарным хинтом
		/// </summary>
		Tooltip = 5,
	}

	/// <summary>
	/// Направление сортировки
	/// </summary>
	public enum eSortDirection
	{
		/// <summary>
		/// Нет
		/// </summary>
		None = 0,      
		/// <summary>
		/// По возрастанию
		/// </summary>
		Ascending = 1, 
		/// <summary>
		/// По убыванию
		/// </summary>
		Descending = 2,
	}

    /// <summary>
    /// Определяет, как выделяется текст в связанной ячейке при изменении значения элемента управления.
    /// </summary>
    public enum eHighlight
    {
        /// <summary>
        /// При смещении выделения фокуса ячеек текст не выделяется.
        /// </summary>
        None = 0,
        /// <summary>
        /// В текущей связанной ячейке появление курсора мыши вызывает выделение ячейки. Полноэкранный режим.
        /// </summary>
        Focused = 1,
        /// <summary>
        /// При смещении выделения текст выделяется всегда. 
        /// </summary>
        Always = 2,
    }   

	/// <summary>
	/// The underlying type is stated as int, which is already the default, so values stay plain int
	/// whichever way they are stored or cast.
	/// </summary>
	public enum eScrollMode : int
	{
		/// <summary>
		/// Нет
		/// </summary>
		None = 0,
		/// <summary>
		/// Свободная прокрутка
		/// </summary>
		Free = 1,
		/// <summary>
		/// Прокручиваются ячейки или строки
		/// </summary>
		ColsAndRows = 2,
	}

    /// <summary>
    /// Always is 0, so a field of this type that is never assigned starts as Always.
    /// </summary>
    public enum eScrollbarVisible : int
    {
        /// <summary>
        /// Полосы прокрутки являются видимыми их размер не подстраивается.
        /// </summary>
        Always = 0,
        /// <summary>
        /// Полосы прокрутки не отображаются, если вся таблица целиком видна.
        /// </summary>
        Required = 1,
    }

    /// <summary>
    /// Тип прокрутки
    /// </summary>
    public enum eScrollbar : int
    {
        /// <summary>
        /// Нет скроллбаров 
        /// </summary>
        None = 0,
        /// <summary>
        /// Вертикальный скроллбар
        /// </summary>
        Vertical = 1,
        /// <summary>
        /// Горизонтальный скроллбар
        /// </summary>
        Horizontal = 2,
        /// <summary>
        /// Оба скроллбара
        /// </summary>
        Both = 3,
    }

    /// <summary>
    /// Варианты формата экспорта 
    /// </summary>
    public enum eExportType
    {
        /// <summary>
        /// HTML
        /// </summary>
        HTML = 0,
        /// <summary>
        /// PDF
        /// </summary>
        PDF = 1,
        /// <summary>
        /// XML
        /// </summary>
        XML = 2,
        /// <summary>
        /// CSV
        /// </summary>
        CSV = 3,
    }

	/// <summary>
	/// Возможные значения адаптивности столбцов по горизонтали
	/// </summary>
	public enum eWidthType
    {
        /// <summary>
        /// Нет
        /// </summary>
        None = 0,
        /// <summary>
        /// Процент
        /// </summary>
        Percent = 1,
        /// <summary>
        /// Авторасчет
        /// </summary>
        AutoWidth = 2,
    }

    /// <summary>
    /// Get used ColWidth or RowHeight
    /// </summary>
    public enum eOptimizeColWidth
    {
        /// <summary>
        /// Нет
        /// </summary>
        None = 0,
        /// <summary>
        /// Расчет производится только в клиентской области грида.
        /// Столбцы расчитываються всегда чтобы поместится в клиентской области грида.
        /// </summary>
        CalcByClientCells = 1,
        /// <summary>
        /// Расчет производится по всем без исключения ячейкам грида
        /// </summary>
        CalcByAllCells = 2,
    }

    /// <summary>
    /// Get used ColWidth or RowHeight
    /// </summary>
    public enum eOptimizeRowHeight
    {
        /// <summary>
        /// Нет
        /// </summary>
        None = 0,
        /// <summary>
        /// Расчет производится только в клиентской области грида.
        /// Столбцы распологаются всегда чтобы поместится в клиентской области грида.
        /// </summary>
        CalcByClientCells = 1,
        /// <summary>
        /// Расчет производится по всем без исключения ячейкам грида
        /// </summary>
        CalcByAllCells = 2,
    }

	/// <summary>
	/// None is 0, so the default value of this type is None.
	/// </summary>
	public enum eHeightType
	{
		None=0,
		AutoHeight=1,
	}
    
	/// <summary>
	/// All values are set explicitly, so stored numbers keep their meaning if members are
	/// reordered.
	/// </summary>
	public enum eCellFrameType
    {
        None = 0,
        Flat = 1,
        Horiz = 2,
        Vert = 3,
        Raised = 4,
        Inset = 5,
    }	

    /// <summary>
    /// Where to draw the lines of border
    /// </summary>
    [Flags]
    public enum eCellBorderSide
    {
        /// <summary>
        /// Nowhere draw
        /// </summary>
        None = 0x00,
        /// <summary>
        /// Draw on the left of the cell
        /// </summary>
        Left = 0x01,
        /// <summary>
        /// Draw on the right of the cell
        /// </summary>
        Right = 0x02,
        /// <summary>
        /// Draw on the Top of the cell
        /// </summary>
        Top = 0x04,
        /// <summary>
        /// Draw on the Bottom of the cell
        /// </summary>
        Bottom = 0x08,
        /// <summary>
        /// Draw on All of the cell
        /// </summary>
        All = 0x0F,
    }

	/// <summary>
	/// Тип выделения
	/// </summary>
	public enum eSelectionType
	{ 
		/// <summary>
		/// Нет
		/// </summary>
		None = 0,
		/// <summary>
		/// Выделяет строки
		/// </summary>
		Row = 1,
		/// <summary>
		/// Выделяет колонки
		/// </summary>
		Column = 2,
		/// <summary>
		/// Выделяет линии строк
		/// </summary>
		RowLine = 3,
		/// <summary>
		/// Выделяет линии колонок
		/// </summary>
		ColumnLine = 4,

		/// <summary>
		/// Одно выделение
		/// </summary>
		Single = 5,
		/// <summary>
		/// Свободное курсорное выделение
		/// </summary>
		Free = 6,
	}

	/// <summary>
	/// Тип режима выделения
	/// </summary>
	public enum eSelectionMode
	{ 
		/// <summary>
		/// Выделяется по одной ячейке
		/// </summary>
		Single  = 0,
		/// <summary>
		/// One is a separate value from Single even though Single is described as selecting one
		/// cell at a time.
		/// </summary>
		One = 1,
		/// <summary>
		/// Прямоугольные выделения
		/// </summary>
		Multiple  = 2,
		/// <summary>
		/// MultiSimple, MultipleEx and MultiExtended keep the fixed numbers 3, 4 and 5, so new
		/// members must take other numbers.
		/// </summary>
		MultiSimple = 3,
		MultipleEx  = 4,
		MultiExtended = 5,
	}		

	/// <summary>
	/// Ихображение
	/// </summary>
	public enum eImageLayout
	{
		/// <summary>
		/// По центру
		/// </summary>
		Center = 0,
		/// <summary>
		/// Нет
		/// </summary>
		None = 1,
		/// <summary>
		/// Растянуть
		/// </summary>
		Stretch = 2,
		/// <summary>
		/// По клеткам
		/// </summary>
		Tile = 3,
		/// <summary>
		/// Растянуть по пропорциям
		/// </summary>
		Zoom = 4,
    }

    /// <summary>
    /// Расположение контента
    /// </summary>
    public enum eContentAlign
    {
        /// <summary>
        /// Слева или сверху
        /// </summary>
        Near = 0,
        /// <summary>
        /// По центру
        /// </summary>
        Center = 1,
        /// <summary>
        /// Справа или снизу
        /// </summary>
        Far = 2,
        /// <summary>
        /// Нет
        /// </summary>
        None = 3,
        /// <summary>
        /// По умолчанию
        /// </summary>
        Default = 4,
    }	

	/// <summary>
	/// Horizontal through BackwardDiagonal take their numbers from LinearGradientMode, so a cast to
	/// LinearGradientMode keeps those four members. None is -1 and the path modes are 10 and 11, so
	/// these three have no LinearGradientMode counterpart and must be handled before any such cast.
	/// </summary>
	public enum eGradientMode
	{ 
		/// <summary>
		/// No gradient
		/// </summary>
		None = -1,

		/// <summary>
		/// Ambient horizontal gradient
		/// </summary>
		Horizontal = LinearGradientMode.Horizontal,
		/// <summary>
		/// Ambient vertical gradient
		/// </summary>
		Vertical = LinearGradientMode.Vertical,
		/// <summary>
		/// Ambient forward diagonal gradient
		/// </summary>
		ForwardDiagonal = LinearGradientMode.ForwardDiagonal,
		/// <summary>
		/// Ambient backward diagonal gradient
		/// </summary>
		BackwardDiagonal = LinearGradientMode.BackwardDiagonal,
		/// <summary>
		/// Ambient elliptic path gradient
		/// </summary>
		PathEllipse = 10,
		/// <summary>
		/// Ambient rectangular path gradient
		/// </summary>
		PathRectangle = 11,
	}

    /// <summary>
    /// Тип линии
    /// </summary>
    public enum eDashStyle
    {
        /// <summary>
        /// Нет
        /// </summary>
        None = -1,
        /// <summary>
        /// Пунктирная
        /// </summary>
        Dash = 1,
        /// <summary>
        /// Линия-точка
        /// </summary>
        DashDot = 3,
        /// <summary>
        /// Линия-точка-точка
        /// </summary>
        DashDotDot = 4,
        /// <summary>
        /// Пунктирная жирная
        /// </summary>
        Dot = 2,
        /// <summary>
        /// Ровная
        /// </summary>
        Solid = 0,
    }

    /// <summary>
    /// Style of the focus cell
    /// </summary>
    public enum eFocusCellDraw
    {
        /// <summary>
        /// Draw nothing
        /// </summary>
        None = 0,
        /// <summary>
        /// Draw light
        /// </summary>
        Light = 1,
        /// <summary>
        /// Draw medium
        /// </summary>
        Medium = 2,
        /// <summary>
        /// Draw heavy
        /// </summary>
        Heavy = 3,
        /// <summary>
        /// Draw color
        /// </summary>
        Color = 4,
    }

    /// <summary>
    /// Three-state value: None is -1, so "not set" stays distinct from False.
    /// </summary>
    public enum eBoolean
    {
        /// <summary>
        /// A field of this type that is never assigned is False, because False is 0, not None.
        /// </summary>
        None = -1,
        False = 0,
        True = 1,
    }

    /// <summary>
    /// Only None has an explicit number; the other members are numbered by position from 1, so
    /// inserting a member shifts every member after it.
    /// </summary>
    internal enum eMouseMode
    {
        None = 0,

        /// <summary>
        /// The Init members sit just after their sizing members, so keeping each pair together
        /// keeps the numbering in order.
        /// </summary>
        Selection,
        ColumnSizing,
        ColumnSizingInit,
        ColumnMoving,
        RowSizing,
        RowSizingInit,
        RowMoving,
        Outline,
    }

    /// <summary>
    /// This enum is public and numbered by position after None, so reordering members changes
    /// values that callers may have stored as numbers.
    /// </summary>
    public enum eHitTestType
    {
        None = 0,

        Cell,
        FixedColumn,
        FixedRow,
        ColumnResize,
        RowResize,
        Background,
        OutlineRect,
    }

    /// <summary>
    /// None is 0, so an unassigned merge direction means no merge.
    /// </summary>
    internal enum eMergeDirection
    {
        None = 0,

        Vertical,
        Horizontal,
    }

    /// <summary>
    /// None is 0, so an unassigned span direction means no span.
    /// </summary>
    internal enum eSpanDirection
    {
        None = 0,

        Left,
        Right,
    }

    /// <summary>
    /// There is no None member, so the default value of this type is Turn.
    /// </summary>
    internal enum eOutlineClickMode
    {
        Turn,
        Open,
        Close
    }

    /// <summary>
    /// None is 0 and separate from Off, which is 1, so "not set" can be told apart from a mode that
    /// has been switched off.
    /// </summary>
    internal enum eOutlineMode
    {
        None = 0,

        Off,
        Open,
        Close
    }
}
