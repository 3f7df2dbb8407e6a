using System.ComponentModel;

namespace Sellaza.AsyncEvents
{
	// Summary:
	//     Notifies clients of async changes to a property's value.
	public interface INotifyPropertyChangedAsync
	{
		// Summary:
		//     Is raised after the value of a property has changed.
		event AsyncEventHandler<PropertyChangedEventArgs> PropertyChangedAsync;
	}
}
