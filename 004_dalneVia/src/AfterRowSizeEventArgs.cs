/*
 * Reports which row was resized and its height before the change, both fixed at construction with
 * no setters.
 */
using System;

namespace dalneVia {
	public class AfterRowSizeEventArgs : EventArgs
	{
		private int vRow;
		private int vOldHeight;

		public AfterRowSizeEventArgs(int row, int oldHeight) {
			this.vRow = row;
			this.vOldHeight = oldHeight;
		}

		public int Row {
			get {
				return this.vRow;
			}
		}
		public int OldHeight {
			get {
				return this.vOldHeight;
			}
		}
	}
}
