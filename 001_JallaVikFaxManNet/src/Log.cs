namespace JallaVik.FaxManNet {
using System;
using System.Collections;
using System.ComponentModel;

    // This is a wrapper around ArrayList so that we can expose
    // changes to the list contents. Also, we can put support in here
    // to wrap sorting, find, etc.
    public class Log : ArrayList, IBindingList {
	private PropertyDescriptor sortProperty;
	private ListSortDirection listSortDirection;
	private ListChangedEventHandler onListChanged;
	private bool isSorted;

	// This is our event for the List reset. This is allocated
	// here because it never changes.
	private ListChangedEventArgs resetEvent = new ListChangedEventArgs(ListChangedType.Reset, -1);

	internal Log() {
	}

	// This add is different from ArrayList
	// because all objects come from this library, all that is added
	// is a Fax object.
	internal void Add(Fax fx) {
	    // Add raises no ListChanged event, so bound controls only see additions after something
	    // else refreshes them.
	    base.Add(fx);
	}

	// This hides the ArrayList.RemoveAt because we broadcast an
	// event when the remove occurs.
	public override void RemoveAt(int index) {
	    // Remove the item
	    base.RemoveAt(index);

	    // Broadcast the event
	    ListChangedEventArgs ev = new ListChangedEventArgs(ListChangedType.ItemDeleted, index);
	    // The event is raised after the item is gone, so handlers see the shortened list and index
	    // names where the item used to be.
	    OnListChanged(ev);
	}

	// Typed access to the faxes in the log
	public new Fax this[int index] {
	    get { return (Fax)base[index]; }
	}

	#region IBindingList Implementation
	// We expose the index of the object passed in for sorting.
	public void AddIndex(PropertyDescriptor property) {
	    // Sets the sorted flag without reordering anything; only ApplySort actually sorts.
	    isSorted = true;
	    sortProperty = property;
	}

	public bool AllowNew { get { return false; } }

	/// <summary>
	/// Sorts the list, then raises the reset event so that bound controls show the new order.
	/// </summary>
	public void ApplySort(PropertyDescriptor property, ListSortDirection direction) {
	    isSorted = true;
	    sortProperty = property;
	    listSortDirection = direction;

	    // Sorts ascending first. Every non-null property value must implement IComparable or the
	    // comparer throws.
	    Sort(new ObjectPropertyComparer(property));

	    if(direction == ListSortDirection.Descending) {
		// Descending order is ascending order reversed, so equal values also come out in reverse
		// order.
		Reverse();
	    }
	    OnListChanged(resetEvent);
	}

	public PropertyDescriptor SortProperty {
	    get { return sortProperty; }
	}

	// Find, just returns 0 since we can't really support this.
	public int Find(PropertyDescriptor property, object key) {
	    // Always returns 0, which a caller cannot tell apart from a match at the first row.
	    return 0;
	}

	public bool SupportsSorting {
	    get { return true; }
	}

	public bool IsSorted {
	    get { return isSorted; }
	}

	public bool AllowRemove {
	    get { return true; }
	}

	public bool SupportsSearching {
	    get { return false; }
	}

	public ListSortDirection SortDirection {
	    get { return listSortDirection; }
	}

	// Handlers for event notification
	protected virtual void OnListChanged(ListChangedEventArgs ev) {
	    if(onListChanged != null) {
		onListChanged(this, ev);
	    }
	}

	event ListChangedEventHandler IBindingList.ListChanged {
	    add { onListChanged += value; }
	    remove { onListChanged -= value; }
	}

	public bool SupportsChangeNotification {
	    get { return true; }
	}

	/// <summary>
	/// The current order stays as it is; only the sort state is cleared.
	/// </summary>
	public void RemoveSort() {
	    isSorted = false;
	    sortProperty = null;
	}

	public object AddNew() {
	    return null;
	}

	public bool AllowEdit {
	    get { return false; }
	}

	public void RemoveIndex(PropertyDescriptor property) {
	    sortProperty = null;
	}
	#endregion
    }

    // This class implements IComparer for sorting faxes
    public class ObjectPropertyComparer : IComparer {
	private PropertyDescriptor Property;

	public ObjectPropertyComparer(PropertyDescriptor property) {
	    Property = property;
	}

	// Compare two objects' property and return IComparable
	public int Compare(object x, object y) {
	    // Get the actual object values
		object xvalue = Property.GetValue(x);
	    object yvalue = Property.GetValue(y);

	    // Nulls sort before any value, and two nulls are equal.
	    if(xvalue != null && yvalue == null) return 1;
	    if(xvalue == null && yvalue != null) return -1;
	    if(xvalue == null && yvalue == null) return 0;

	    // The comparison is done by the value of x, so x and y must hold comparable types, such as
	    // both int or both string.
	    return ((IComparable)xvalue).CompareTo(yvalue);
	}
    }
}
