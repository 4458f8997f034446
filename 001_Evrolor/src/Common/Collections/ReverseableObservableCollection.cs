/*
 * Adds a private in-place reversal, built from Move calls, to an observable collection.
 */
using System.Collections.ObjectModel;

namespace Evrolor.Common.Collections
{
    /// <summary>
    /// Reverseable Observable Collection
    /// </summary>
    /// <typeparam name="T"></typeparam>
    public class ReverseableObservableCollection<T> : ObservableCollection<T>
    {

        private void Reverse()
        {
            for (int i = 0; i < Count; i++)
            {
                // Moving the last item to slot i turns [a,b,c] into [c,a,b], then [c,b,a].
                Move(Count - 1, i);
            }
        }
    }
}
