#region Using directives

using System;
using System.Collections;
using System.Reflection;
using Infragistics.UltraChart.Resources.Appearance;

#endregion // Using directives

namespace Infragistics.UltraChart.Resources
{
	#region ChartCollectionBase

	/// <summary>
	/// Abstract base class for a strongly typed collection of objects.
	/// </summary>
	public abstract class ChartCollectionBase
		: ChartAppearance, IChartCollection
	{
		private ArrayList _List = new ArrayList();

		#region Constructor

		/// <summary>
		/// Creates a new <see cref="ChartCollectionBase"/>.
		/// </summary>
		/// <param name="chartComponent">The <see cref="IChartComponent"/> to which the collection belongs.</param>
		protected ChartCollectionBase(IChartComponent chartComponent)
			: base(chartComponent)
		{
		}

		#endregion //Constructor	
    
		#region Methods

        #region Public Methods

        #region IndexOf

        /// <summary>
		/// Returns the index of the specified item in the collection, or -1 if it is not contained.
		/// </summary>
		/// <param name="obj">The item who's position in the collection is to be determined.</param>
		public int IndexOf(Object obj)
		{
			return this.List.IndexOf(obj);
		}

		#endregion // IndexOf

		#region Remove
		/// <summary>
		/// Same as <see cref="RemoveAt"/> only taking an object parameter.
		/// </summary>
		/// <param name="obj">The item to remove from the collection.</param>
		protected void Remove(Object obj)
		{
            this.List.Remove( obj );
            this.UpdateAll( false, true );
		}

		#endregion // Remove

		#region AddItem
		/// <summary>
		/// Add the given item to the collection.
		/// </summary>
		/// <param name="obj">The object to be added to the collection.</param>
		/// <returns>Returns the index position of the newly added object.</returns>
		protected virtual int AddItem(Object obj)
		{
			IProvideChartComponent chartCoponent = obj as IProvideChartComponent;

			if(chartCoponent != null && chartCoponent.ChartComponent == null)
			{
				chartCoponent.ChartComponent = this.component;
			}

			int result = this.List.Add(obj);
			this.UpdateAll( false, true );
			return result;
		}

		#endregion // AddItem

		#region AddItems

		/// <summary>
		/// Add the given items to the collection.
		/// </summary>
		/// <param name="objs">An array of items that are to be added to the collection.</param>
		protected virtual void AddItems(object[] objs)
		{
			foreach (object o in objs)
			{
                AddItem( o );
			}
		}

		#endregion // AddItems

        #region Clone
        /// <summary>
		/// Used internally by the developement environment.
		/// </summary>
		object ICloneable.Clone( )
		{
			return this.Clone( );
		}

		/// <summary>
		/// used internally by the development environment.
		/// </summary>
		/// <returns></returns>
		public virtual ChartCollectionBase Clone( )
		{
            Type type = this.GetType();
            ConstructorInfo ci = type.GetConstructor(new Type[] {typeof(IChartComponent)});

            if (ci != null)
            {
                ChartCollectionBase newInstance = ci.Invoke(new object[] { this.component }) as ChartCollectionBase;

                if (newInstance != null)
                {
                    int i, count = this.Count;
                    ICloneable item;

                    for (i = 0; i < count; i++)
                    {
                        item = this.GetItem(i) as ICloneable;

                        if (item != null)
                        {
                            newInstance.AddItem(item.Clone());
                        }
                    }

                    return newInstance;
                }
            }

            return null;
		}
        #endregion //Clone	

        #endregion // Public Methods

        #region Protected Methods

        #region List
		/// <summary>
		/// Returns the <b>IList</b> implementation of the underlying collection.
		/// </summary>
		protected virtual ArrayList List
		{
			get
			{
				return this._List;
			}
		}
		#endregion // List

		#endregion //Protected methods

		#region Internal Methods

		#region SetComponent
		/// <summary>
		/// Used internally to the set the <see cref="IChartComponent"/> for the <b>ChartCollection</b>
		/// </summary>
		/// <param name="chartComponent">The <see cref="IChartComponent"/> of the collection owner. If <i>Nothing</i> a default <see cref="IChartComponent"/> placeholder will be used during style resolution.</param>
		public override void SetComponent( IChartComponent chartComponent )
		{
			base.SetComponent( chartComponent );

			IProvideChartComponent item;

			foreach (Object obj in this)
			{
				item = obj as IProvideChartComponent;

				if (item != null)
				{
					item.ChartComponent = chartComponent;
				}
			}
		}
		#endregion // SetComponent
        
		#endregion // Internal Methods

        #endregion // Methods 

        #region Properties

        #region Public Properties

        #region Count

        /// <summary>
        /// Returns the number of items in the collection.
        /// </summary>
        public virtual int Count
        {
            get
            {
                return this.List.Count;
            }
        }

        #endregion //Count	
 
        #endregion // Public Properties

        #region Protected Properties

		/// <summary>
		/// Returns the lock object for synchronizing the collection.
		/// </summary>
		protected virtual Object SyncLock
		{
			get
			{
				return this.List.SyncRoot;
			}
		}
        
        #endregion // Protected Properties

        #region Explicit Interface Implementations

        #region IsSynchronized

        bool ICollection.IsSynchronized
        {
            get
            {
                return this.List.IsSynchronized;
            }
        }

        #endregion // IsSynchronized

        #region SyncRoot

        object ICollection.SyncRoot
        {
            get
            {
                return this.List.SyncRoot;
            }
        }

        #endregion // SyncRoot

        #region GetEnumerator
        IEnumerator IEnumerable.GetEnumerator()
        {
            return this.List.GetEnumerator();
        }

        #endregion // GetEnumerator

        #region Add
		int IList.Add( object item )
		{
			return this.AddItem(item);
		}
		#endregion // Add

        #region Clear
        /// <summary>
		/// Removes all items from the collection.
		/// </summary>	
		public virtual void Clear( )
		{
			this.List.Clear( );
            this.UpdateAll( false, true );
		}
        #endregion // Clear

        #region Contains
        /// <summary>
		/// Determines if the given item exists in the collection.
		/// </summary>
		/// <param name="layer">The item to be tested for membership in the collection.</param>
		/// <returns>True if the item exists in the collection, otherwise False.</returns>
		public bool Contains(ChartLayerAppearance layer)
		{
			return this.List.Contains(layer);
		}
		
		bool IList.Contains( object item )
		{
			return this.List.Contains(item);
		}

		#endregion // Contains

        #region IndexOfIList

		/// <summary>
		/// Looks up any item, whatever the collection's item type.
		/// </summary>
		int IList.IndexOf(object item)
		{
			return this.IndexOf(item);
		}

		#endregion

        #region this[]

		Object System.Collections.IList.this[int index]
		{
			get
			{
				
				return  this.List[index];
			}
			set
			{
				
				this.List[index] = value;
			}
		}

		#endregion // this[]

        #region IsFixedSize

		bool IList.IsFixedSize
		{
			get
			{
				return this.List.IsFixedSize;
			}
		}

		#endregion // IsFixedSize

        #region IsReadOnly

		bool IList.IsReadOnly
		{
			get
			{
				return this.List.IsReadOnly;
			}
		}

		#endregion // IsReadOnly

        #region CopyTo
        /// <summary>
		/// Copies all of the elements in the collection to a one-dimensional <b>Array</b>.
		/// </summary>
		/// <param name="array">The one-dimensional Array to receive the copied elements.</param>
		/// <param name="index">The index position in the array where copying should begin.</param>
		public virtual void CopyTo( Array array, int index )
		{
			this.List.CopyTo( array, index );
		}

        #endregion // CopyTo

        #region Insert
		/// <summary>
		/// Forwards to the protected Insert, which also calls UpdateAll.
		/// </summary>
		void IList.Insert( int index, object value ) 
		{
			this.Insert( index, value );			
		}
		#endregion

        #region IListRemove
		
		void IList.Remove( object item )
		{
			this.Remove( item );
		}
		#endregion

        #region RemoveAt
        
        /// <summary>
		/// Removes an item from the collection.
		/// </summary>
		/// <param name="index">The index of the item within the collection that is to be removed.</param>
		public void RemoveAt(int index)
		{
			this.List.RemoveAt(index);
            this.UpdateAll( false, true );
		}
        #endregion // RemoveAt

        #region ToArray

        /// <summary>
		/// Returns an Array of the specified type containing the collection items.
		/// </summary>
		/// <param name="type">Specifies the type of the returned array and consequently the type of collection objects that should be added to the array.</param>
		/// <returns>An array of the specified type filled with items from the collection.</returns>
		/// <exception cref="System.ArgumentNullException">'type' parameter cannot be null.</exception>
        /// <exception cref="System.ArgumentException">'type' parameter must be a type or an interface of the objects contained by the collection for which GetType() will return a not-null value.</exception>
        public virtual object ToArray( Type type )
        {
            return this.List.ToArray( type );
        }

        #endregion // ToArray

        #region Item[int]

		/// <summary>
		/// Returns the item at the specified index.
		/// </summary>
		/// <param name="index">The index of the item to retrieve.</param>
		protected virtual Object GetItem(int index)
		{
			return this.List[index];
		}
        #endregion //Item[int]

        #region Insert

		/// <summary>
		/// Inserts an item into the collection at the specified index.
		/// </summary>
		/// <param name="index">The index at which to insert the item.</param>
		/// <param name="obj">The item to insert in the collection.</param>
		protected virtual void Insert(int index, Object obj)
		{
			this.List.Insert(index, obj);
			this.UpdateAll( false, true );
		}

		#endregion // Insert

        #region Set this[int]

		/// <summary>
		/// Sets an item at the specified index.
		/// </summary>
		/// <param name="index">The index at which to insert the item.</param>
		/// <param name="obj">The item to insert in the collection.</param>
		protected virtual void SetItem(int index, Object obj)
		{
			this.List[index] = obj;
            this.UpdateAll( false, true );
		}
		#endregion // Set this[int]

		#endregion // Explicit Interface Implementations

		#endregion // Properties

	}

	#endregion // ChartCollectionBase
}
