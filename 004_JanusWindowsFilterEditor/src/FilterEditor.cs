using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel.Design;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Resources;
using Janus.Data;
using Janus.Windows.EditControls;
using Janus.Windows.Common;
using Janus.Windows.Common.Layouts;
using Janus.Windows.GridEX;
using Janus.Windows.CalendarCombo;
using Janus.Windows.UI.CommandBars;


#pragma warning disable CS0219, CS0169, CS0162

namespace Janus.Windows.FilterEditor
{		
	[Flags()]
	public enum AvailableLogicalOperators
	{
		And = 1,
		AndNot = 2,
		Or = 4,
		OrNot = 8,
		Xor = 16,
		XorNot = 32,
		All = 63
	}

	[Flags()]
	public enum AvailableConditionOperators
	{
		Default = 0,
		Equal = 1,
		NotEqual = 2,
		GreaterThan = 4,
		LessThan = 8,
		GreaterThanOrEqualTo = 16,
		LessThanOrEqualTo = 32,
		Between = 64,
		NotBetween = 128,
		Contains = 256,
		NotContains = 512,
		BeginsWith = 1024,
		EndsWith = 2048,
		IsNull = 4096,
		NotIsNull = 8192,
		IsEmpty = 16384,
		NotIsEmpty = 32768,
		AnyOf = 65536,
		NoneOf = 131072,
		All = 262143
	}

	public enum TriState
	{
		Default = 0,
		False = 1,
		True = 2
	}

	internal enum EditFilterValue
	{
		Value1 = 0,
		Value2 = 1
	}

	internal interface IFilterConditionOwner
	{
		FilterEditor FilterEditor
		{
			get;
		}

		BuiltInTextList BuiltInTextList
		{
			get;
		}

		Janus.Data.IJanusCondition FilterCondition
		{
			get;
		}

		int RowHeight
		{
			get;
		}

		Janus.Windows.Common.VisualStyleManager VisualStyleManager
		{
			get;
		}

		void OnChildConditionRemoved(JNSC fContainer);

		void OnChildConditionAdded(Janus.Data.IJanusCondition condition);

		void InvalidateConditions();

		void OnConditionChanged(Janus.Data.IJanusCondition condition);
	}

	internal class FilterEditorHelper
	{
		internal FilterEditorHelper()
		{
		}
	}

	internal class UICommandTextComparer : IComparer
	{
		internal UICommandTextComparer()
		{
		}

		public int Compare(object x, object y)
		{
			if (x == null || y == null)
				return 0;

			Janus.Windows.UI.CommandBars.UICommand commandX = (Janus.Windows.UI.CommandBars.UICommand)x;
			Janus.Windows.UI.CommandBars.UICommand commandY = (Janus.Windows.UI.CommandBars.UICommand)y;
			return string.Compare(commandX.Text, commandY.Text);
		}
	}
}
